namespace Calritro.View.Common.ws {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback AgedDebtorReportSelectWithFCOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerAddressListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerAddressListCompressedOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerAddressByteListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerAddressByteListForSaleOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerTypeListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerContactListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerContactListCompressedOperationCompleted;
        
        private System.Threading.SendOrPostCallback CustomerSearchSaleOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerListForSaleOperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerListForSale1OperationCompleted;
        
        private System.Threading.SendOrPostCallback DealerSearchForDisplayOperationCompleted;
        
        #if false // repeated: built from wsMain.CustomerSaveAndSearchEvents.cs
        public event SiteAddressListwithDefualtCompletedEventHandler SiteAddressListwithDefualtCompleted;
        
        public event AgedDebtorReportSelectWithFCCompletedEventHandler AgedDebtorReportSelectWithFCCompleted;
        
        public event CustomerAddressListCompletedEventHandler CustomerAddressListCompleted;
        
        public event CustomerAddressListCompressedCompletedEventHandler CustomerAddressListCompressedCompleted;
        
        public event CustomerAddressByteListCompletedEventHandler CustomerAddressByteListCompleted;
        
        public event CustomerAddressByteListForSaleCompletedEventHandler CustomerAddressByteListForSaleCompleted;
        
        public event CustomerTypeListCompletedEventHandler CustomerTypeListCompleted;
        
        public event CustomerContactListCompletedEventHandler CustomerContactListCompleted;
        
        public event CustomerContactListCompressedCompletedEventHandler CustomerContactListCompressedCompleted;
        
        public event CustomerSearchSaleCompletedEventHandler CustomerSearchSaleCompleted;
        
        public event DealerListForSaleCompletedEventHandler DealerListForSaleCompleted;
        
        public event DealerListForSale1CompletedEventHandler DealerListForSale1Completed;
        
        public event DealerSearchForDisplayCompletedEventHandler DealerSearchForDisplayCompleted;
        #endif
        
        /// <summary>
        /// This handler follows the same pattern as the other completion handlers. It casts the
        /// argument to InvokeCompletedEventArgs and copies its results, error, cancel flag and
        /// state into the typed event arguments. It raises the event only when a handler is
        /// attached.
        /// </summary>
        private void OnSiteAddressListwithDefualtOperationCompleted(object arg) {
            if ((this.SiteAddressListwithDefualtCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SiteAddressListwithDefualtCompletedEvent(this, new SiteAddressListwithDefualtCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AgedDebtorReportSelectWithFC", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AgedDebtorReportSelectWithFC(int CustomerID, int AgeExceedingDays, decimal ExceedingDebt, short ReportOptionID, short GroupByOptionID, int ChannelID, bool bExcludeOutstandingSales, bool bForeignCurrency, bool bDetailView, string strCustomerName, string strEmployeeName, string strDealerCode) {
            // Invoke maps the object array to this method's parameters by position, not by name.
            // The array order must therefore stay the same as the parameter list. Swapping two
            // values of the same type, such as the two shorts or the three bools, would compile
            // and still send wrong data.
            object[] results = this.Invoke("AgedDebtorReportSelectWithFC", new object[] {
                        CustomerID,
                        AgeExceedingDays,
                        ExceedingDebt,
                        ReportOptionID,
                        GroupByOptionID,
                        ChannelID,
                        bExcludeOutstandingSales,
                        bForeignCurrency,
                        bDetailView,
                        strCustomerName,
                        strEmployeeName,
                        strDealerCode});
            // Invoke throws a SoapException when the service returns a fault. A value therefore
            // reaches this line only when the call succeeded. results[0] is the deserialized
            // return element, and it can be null if the service returned no DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// Passes a null userState. Null is the only value that can be reused across calls that
        /// overlap in time.
        /// </summary>
        public void AgedDebtorReportSelectWithFCAsync(int CustomerID, int AgeExceedingDays, decimal ExceedingDebt, short ReportOptionID, short GroupByOptionID, int ChannelID, bool bExcludeOutstandingSales, bool bForeignCurrency, bool bDetailView, string strCustomerName, string strEmployeeName, string strDealerCode) {
            this.AgedDebtorReportSelectWithFCAsync(CustomerID, AgeExceedingDays, ExceedingDebt, ReportOptionID, GroupByOptionID, ChannelID, bExcludeOutstandingSales, bForeignCurrency, bDetailView, strCustomerName, strEmployeeName, strDealerCode, null);
        }
        
        public void AgedDebtorReportSelectWithFCAsync(int CustomerID, int AgeExceedingDays, decimal ExceedingDebt, short ReportOptionID, short GroupByOptionID, int ChannelID, bool bExcludeOutstandingSales, bool bForeignCurrency, bool bDetailView, string strCustomerName, string strEmployeeName, string strDealerCode, object userState) {
            // The callback delegate is created once, on the first async call, and reused after
            // that. Every call to this operation therefore completes through the same handler.
            if ((this.AgedDebtorReportSelectWithFCOperationCompleted == null)) {
                this.AgedDebtorReportSelectWithFCOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAgedDebtorReportSelectWithFCOperationCompleted);
            }
            // InvokeAsync captures the caller's synchronization context. The completion handler
            // runs on that context, such as the UI thread when the call starts from a form. Two
            // pending calls must not share the same non-null userState, because the protocol
            // rejects a state object that is already in use. Passing null is allowed any number of
            // times.
            this.InvokeAsync("AgedDebtorReportSelectWithFC", new object[] {
                        CustomerID,
                        AgeExceedingDays,
                        ExceedingDebt,
                        ReportOptionID,
                        GroupByOptionID,
                        ChannelID,
                        bExcludeOutstandingSales,
                        bForeignCurrency,
                        bDetailView,
                        strCustomerName,
                        strEmployeeName,
                        strDealerCode}, this.AgedDebtorReportSelectWithFCOperationCompleted, userState);
        }
        
        /// <summary>
        /// The event is raised only when something has subscribed. Without a subscriber, the
        /// result, any error and the cancel flag are all dropped. A failed async call does not
        /// throw here; the failure travels in Error on the event arguments.
        /// </summary>
        private void OnAgedDebtorReportSelectWithFCOperationCompleted(object arg) {
            if ((this.AgedDebtorReportSelectWithFCCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AgedDebtorReportSelectWithFCCompletedEvent(this, new AgedDebtorReportSelectWithFCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// All operations use document/literal wrapped SOAP. The request element is named after the
        /// operation in the namespace below, and each parameter becomes a child element with the
        /// parameter's own name. Renaming a parameter therefore changes the message the service
        /// receives.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerAddressList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerAddressList(int iID, string strDealerCode) {
            // The order of iID and strDealerCode must match the parameter list, because Invoke
            // binds the values by position.
            object[] results = this.Invoke("CustomerAddressList", new object[] {
                        iID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CustomerAddressListAsync(int iID, string strDealerCode) {
            this.CustomerAddressListAsync(iID, strDealerCode, null);
        }
        
        public void CustomerAddressListAsync(int iID, string strDealerCode, object userState) {
            if ((this.CustomerAddressListOperationCompleted == null)) {
                this.CustomerAddressListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerAddressListOperationCompleted);
            }
            this.InvokeAsync("CustomerAddressList", new object[] {
                        iID,
                        strDealerCode}, this.CustomerAddressListOperationCompleted, userState);
        }
        
        /// <summary>
        /// Raised on the context captured when CustomerAddressListAsync was called. Subscribers
        /// should check Error and Cancelled before using the result.
        /// </summary>
        private void OnCustomerAddressListOperationCompleted(object arg) {
            if ((this.CustomerAddressListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerAddressListCompletedEvent(this, new CustomerAddressListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The return element is declared as base64Binary. The byte array arrives already decoded
        /// from base64; this class applies no further processing to it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerAddressListCompressed", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] CustomerAddressListCompressed(int iID, string strDealerCode) {
            object[] results = this.Invoke("CustomerAddressListCompressed", new object[] {
                        iID,
                        strDealerCode});
            // The result is returned exactly as received. Any unpacking of its contents is left to
            // the caller.
            return ((byte[])(results[0]));
        }
        
        public void CustomerAddressListCompressedAsync(int iID, string strDealerCode) {
            this.CustomerAddressListCompressedAsync(iID, strDealerCode, null);
        }
        
        public void CustomerAddressListCompressedAsync(int iID, string strDealerCode, object userState) {
            if ((this.CustomerAddressListCompressedOperationCompleted == null)) {
                this.CustomerAddressListCompressedOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerAddressListCompressedOperationCompleted);
            }
            // This uses the same operation name as the blocking call, so both paths reach the same
            // service method.
            this.InvokeAsync("CustomerAddressListCompressed", new object[] {
                        iID,
                        strDealerCode}, this.CustomerAddressListCompressedOperationCompleted, userState);
        }
        
        private void OnCustomerAddressListCompressedOperationCompleted(object arg) {
            if ((this.CustomerAddressListCompressedCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerAddressListCompressedCompletedEvent(this, new CustomerAddressListCompressedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This operation returns raw bytes as base64Binary, like the compressed variant. This
        /// class does not interpret the bytes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerAddressByteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] CustomerAddressByteList(int iID, string strDealerCode) {
            object[] results = this.Invoke("CustomerAddressByteList", new object[] {
                        iID,
                        strDealerCode});
            return ((byte[])(results[0]));
        }
        
        public void CustomerAddressByteListAsync(int iID, string strDealerCode) {
            this.CustomerAddressByteListAsync(iID, strDealerCode, null);
        }
        
        public void CustomerAddressByteListAsync(int iID, string strDealerCode, object userState) {
            if ((this.CustomerAddressByteListOperationCompleted == null)) {
                this.CustomerAddressByteListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerAddressByteListOperationCompleted);
            }
            this.InvokeAsync("CustomerAddressByteList", new object[] {
                        iID,
                        strDealerCode}, this.CustomerAddressByteListOperationCompleted, userState);
        }
        
        private void OnCustomerAddressByteListOperationCompleted(object arg) {
            if ((this.CustomerAddressByteListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerAddressByteListCompletedEvent(this, new CustomerAddressByteListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This is a sale-scoped variant of the address byte list. It sends four values in the
        /// order iID, iChannelID, iSaleOrderID, strDealerCode. The three ints are interchangeable
        /// by type, so their order must stay as written.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerAddressByteListForSale", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] CustomerAddressByteListForSale(int iID, int iChannelID, int iSaleOrderID, string strDealerCode) {
            object[] results = this.Invoke("CustomerAddressByteListForSale", new object[] {
                        iID,
                        iChannelID,
                        iSaleOrderID,
                        strDealerCode});
            return ((byte[])(results[0]));
        }
        
        public void CustomerAddressByteListForSaleAsync(int iID, int iChannelID, int iSaleOrderID, string strDealerCode) {
            this.CustomerAddressByteListForSaleAsync(iID, iChannelID, iSaleOrderID, strDealerCode, null);
        }
        
        public void CustomerAddressByteListForSaleAsync(int iID, int iChannelID, int iSaleOrderID, string strDealerCode, object userState) {
            if ((this.CustomerAddressByteListForSaleOperationCompleted == null)) {
                this.CustomerAddressByteListForSaleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerAddressByteListForSaleOperationCompleted);
            }
            // The values here keep the same order as in the blocking call. Invoke and InvokeAsync
            // both bind by position against the blocking method's parameter list.
            this.InvokeAsync("CustomerAddressByteListForSale", new object[] {
                        iID,
                        iChannelID,
                        iSaleOrderID,
                        strDealerCode}, this.CustomerAddressByteListForSaleOperationCompleted, userState);
        }
        
        private void OnCustomerAddressByteListForSaleOperationCompleted(object arg) {
            if ((this.CustomerAddressByteListForSaleCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerAddressByteListForSaleCompletedEvent(this, new CustomerAddressByteListForSaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The two flags are sent as separate boolean elements. Whatever filtering they drive
        /// happens on the service, not in this class.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerTypeList(int iCustomerTypeID, bool bDisplayInCustomer, bool bDisplayInDealer, string strDealerCode) {
            object[] results = this.Invoke("CustomerTypeList", new object[] {
                        iCustomerTypeID,
                        bDisplayInCustomer,
                        bDisplayInDealer,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CustomerTypeListAsync(int iCustomerTypeID, bool bDisplayInCustomer, bool bDisplayInDealer, string strDealerCode) {
            this.CustomerTypeListAsync(iCustomerTypeID, bDisplayInCustomer, bDisplayInDealer, strDealerCode, null);
        }
        
        public void CustomerTypeListAsync(int iCustomerTypeID, bool bDisplayInCustomer, bool bDisplayInDealer, string strDealerCode, object userState) {
            if ((this.CustomerTypeListOperationCompleted == null)) {
                this.CustomerTypeListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerTypeListOperationCompleted);
            }
            // The order of the two bools must stay bDisplayInCustomer then bDisplayInDealer.
            // Swapping them would compile and silently reverse the filter sent to the service.
            this.InvokeAsync("CustomerTypeList", new object[] {
                        iCustomerTypeID,
                        bDisplayInCustomer,
                        bDisplayInDealer,
                        strDealerCode}, this.CustomerTypeListOperationCompleted, userState);
        }
        
        private void OnCustomerTypeListOperationCompleted(object arg) {
            if ((this.CustomerTypeListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerTypeListCompletedEvent(this, new CustomerTypeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Returns a DataSet. The compressed variant below returns base64 bytes for the same two
        /// inputs.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerContactList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerContactList(int iID, string strDealerCode) {
            object[] results = this.Invoke("CustomerContactList", new object[] {
                        iID,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CustomerContactListAsync(int iID, string strDealerCode) {
            this.CustomerContactListAsync(iID, strDealerCode, null);
        }
        
        public void CustomerContactListAsync(int iID, string strDealerCode, object userState) {
            if ((this.CustomerContactListOperationCompleted == null)) {
                this.CustomerContactListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerContactListOperationCompleted);
            }
            this.InvokeAsync("CustomerContactList", new object[] {
                        iID,
                        strDealerCode}, this.CustomerContactListOperationCompleted, userState);
        }
        
        private void OnCustomerContactListOperationCompleted(object arg) {
            if ((this.CustomerContactListCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerContactListCompletedEvent(this, new CustomerContactListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This is the byte-array counterpart of CustomerContactList. It takes the same two
        /// parameters in the same order.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerContactListCompressed", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] CustomerContactListCompressed(int iID, string strDealerCode) {
            object[] results = this.Invoke("CustomerContactListCompressed", new object[] {
                        iID,
                        strDealerCode});
            return ((byte[])(results[0]));
        }
        
        public void CustomerContactListCompressedAsync(int iID, string strDealerCode) {
            this.CustomerContactListCompressedAsync(iID, strDealerCode, null);
        }
        
        public void CustomerContactListCompressedAsync(int iID, string strDealerCode, object userState) {
            if ((this.CustomerContactListCompressedOperationCompleted == null)) {
                this.CustomerContactListCompressedOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerContactListCompressedOperationCompleted);
            }
            this.InvokeAsync("CustomerContactListCompressed", new object[] {
                        iID,
                        strDealerCode}, this.CustomerContactListCompressedOperationCompleted, userState);
        }
        
        private void OnCustomerContactListCompressedOperationCompleted(object arg) {
            if ((this.CustomerContactListCompressedCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerContactListCompressedCompletedEvent(this, new CustomerContactListCompressedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// Only this operation carries the cCalritroAuthenticationValue SOAP header. The proxy
        /// reads the header from the member with that name each time the call is made, so that
        /// member must be set before calling. The other operations in this class send no header.
        /// </summary>
        [System.Web.Services.Protocols.SoapHeaderAttribute("cCalritroAuthenticationValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerSearchSale", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerSearchSale(string sLastName, string sPostCode, string strDealerCode) {
            // The SOAP header is added when Invoke runs, so the header value in effect at that
            // moment is the one sent.
            object[] results = this.Invoke("CustomerSearchSale", new object[] {
                        sLastName,
                        sPostCode,
                        strDealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void CustomerSearchSaleAsync(string sLastName, string sPostCode, string strDealerCode) {
            this.CustomerSearchSaleAsync(sLastName, sPostCode, strDealerCode, null);
        }
        
        public void CustomerSearchSaleAsync(string sLastName, string sPostCode, string strDealerCode, object userState) {
            if ((this.CustomerSearchSaleOperationCompleted == null)) {
                this.CustomerSearchSaleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCustomerSearchSaleOperationCompleted);
            }
            // The async call carries the same authentication header as the blocking call, because
            // the header attribute belongs to the blocking method's metadata.
            this.InvokeAsync("CustomerSearchSale", new object[] {
                        sLastName,
                        sPostCode,
                        strDealerCode}, this.CustomerSearchSaleOperationCompleted, userState);
        }
        
        private void OnCustomerSearchSaleOperationCompleted(object arg) {
            if ((this.CustomerSearchSaleCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CustomerSearchSaleCompletedEvent(this, new CustomerSearchSaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This is the two-argument form. Its wire name is the C# name itself, DealerListForSale.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerListForSale", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerListForSale(int CustomerID, string DealerCode) {
            object[] results = this.Invoke("DealerListForSale", new object[] {
                        CustomerID,
                        DealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void DealerListForSaleAsync(int CustomerID, string DealerCode) {
            this.DealerListForSaleAsync(CustomerID, DealerCode, null);
        }
        
        public void DealerListForSaleAsync(int CustomerID, string DealerCode, object userState) {
            if ((this.DealerListForSaleOperationCompleted == null)) {
                this.DealerListForSaleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerListForSaleOperationCompleted);
            }
            // This must stay "DealerListForSale". The credit-terms overload is reached only
            // through "DealerListForSale1".
            this.InvokeAsync("DealerListForSale", new object[] {
                        CustomerID,
                        DealerCode}, this.DealerListForSaleOperationCompleted, userState);
        }
        
        private void OnDealerListForSaleOperationCompleted(object arg) {
            if ((this.DealerListForSaleCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerListForSaleCompletedEvent(this, new DealerListForSaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This overload shares its C# name with the two-argument DealerListForSale. An ASMX proxy
        /// cannot tell the two apart by name alone, so MessageName gives this one a distinct name,
        /// "DealerListForSale1". On the wire, the request and response elements are still the
        /// service's DealerListForSaleWithCreditTerms pair.
        /// </summary>
        [System.Web.Services.WebMethodAttribute(MessageName="DealerListForSale1")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerListForSaleWithCreditTerms", RequestElementName="DealerListForSaleWithCreditTerms", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="DealerListForSaleWithCreditTermsResponse", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute("DealerListForSaleWithCreditTermsResult")]
        public System.Data.DataSet DealerListForSale(int CustomerID, bool bCheckCreditTerms, string DealerCode) {
            // The string passed to Invoke must be the MessageName "DealerListForSale1", not the C#
            // method name. Invoke finds the method's SOAP metadata by that name, so passing
            // "DealerListForSale" would serialize against the two-argument overload.
            object[] results = this.Invoke("DealerListForSale1", new object[] {
                        CustomerID,
                        bCheckCreditTerms,
                        DealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <summary>
        /// The async pair keeps the "1" suffix so its names, its callback field and its completion
        /// event stay tied to the credit-terms overload rather than the two-argument one.
        /// </summary>
        public void DealerListForSale1Async(int CustomerID, bool bCheckCreditTerms, string DealerCode) {
            this.DealerListForSale1Async(CustomerID, bCheckCreditTerms, DealerCode, null);
        }
        
        public void DealerListForSale1Async(int CustomerID, bool bCheckCreditTerms, string DealerCode, object userState) {
            if ((this.DealerListForSale1OperationCompleted == null)) {
                this.DealerListForSale1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerListForSale1OperationCompleted);
            }
            // The name must be "DealerListForSale1" here as well, for the same reason as the
            // blocking call. The completion then arrives through DealerListForSale1Completed,
            // never through DealerListForSaleCompleted.
            this.InvokeAsync("DealerListForSale1", new object[] {
                        CustomerID,
                        bCheckCreditTerms,
                        DealerCode}, this.DealerListForSale1OperationCompleted, userState);
        }
        
        private void OnDealerListForSale1OperationCompleted(object arg) {
            if ((this.DealerListForSale1CompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerListForSale1CompletedEvent(this, new DealerListForSale1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// The search sends twenty-one values. Many are strings of the same type, so an edit that
        /// moves one in the parameter list must move it in both object arrays as well.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerSearchForDisplay", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerSearchForDisplay(string FirstName, string LastName, string Name, string OrganisationName, string CustomerCode, string Reference, bool Active, string PostCode, string Street, string City, int CountryID, string Mobile, string Phone, bool bApproved, string AlternativeRef, int CustomerCategoryID, int AccountManagerID, string PhoneAll, string NetworkDealerCode, int LoggingEmpID, string DealerCode) {
            // The position of each value must match the parameter list exactly. For example, Name
            // is third and OrganisationName is fourth, and swapping them would still compile.
            object[] results = this.Invoke("DealerSearchForDisplay", new object[] {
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
                        DealerCode});
            return ((System.Data.DataSet)(results[0]));
        }
        
        public void DealerSearchForDisplayAsync(string FirstName, string LastName, string Name, string OrganisationName, string CustomerCode, string Reference, bool Active, string PostCode, string Street, string City, int CountryID, string Mobile, string Phone, bool bApproved, string AlternativeRef, int CustomerCategoryID, int AccountManagerID, string PhoneAll, string NetworkDealerCode, int LoggingEmpID, string DealerCode) {
            this.DealerSearchForDisplayAsync(FirstName, LastName, Name, OrganisationName, CustomerCode, Reference, Active, PostCode, Street, City, CountryID, Mobile, Phone, bApproved, AlternativeRef, CustomerCategoryID, AccountManagerID, PhoneAll, NetworkDealerCode, LoggingEmpID, DealerCode, null);
        }
        
        public void DealerSearchForDisplayAsync(string FirstName, string LastName, string Name, string OrganisationName, string CustomerCode, string Reference, bool Active, string PostCode, string Street, string City, int CountryID, string Mobile, string Phone, bool bApproved, string AlternativeRef, int CustomerCategoryID, int AccountManagerID, string PhoneAll, string NetworkDealerCode, int LoggingEmpID, string DealerCode, object userState) {
            if ((this.DealerSearchForDisplayOperationCompleted == null)) {
                this.DealerSearchForDisplayOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDealerSearchForDisplayOperationCompleted);
            }
            // The async arguments must follow the same order as the blocking call, ending with
            // DealerCode.
            this.InvokeAsync("DealerSearchForDisplay", new object[] {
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
                        DealerCode}, this.DealerSearchForDisplayOperationCompleted, userState);
        }
        
        private void OnDealerSearchForDisplayOperationCompleted(object arg) {
            if ((this.DealerSearchForDisplayCompletedEvent != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.DealerSearchForDisplayCompletedEvent(this, new DealerSearchForDisplayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        /// <summary>
        /// This takes the same first twenty parameters as DealerSearchForDisplay, then adds
        /// VATNumber and SaleEmployeeID before DealerCode. Its operation name on the wire is its
        /// own, DealerSearchWithVatNumberForDistribution.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerSearchWithVatNumberForDistribution", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerSearchWithVatNumberForDistribution(string FirstName, string LastName, string Name, string OrganisationName, string CustomerCode, string Reference, bool Active, string PostCode, string Street, string City, int CountryID, string Mobile, string Phone, bool bApproved, string AlternativeRef, int CustomerCategoryID, int AccountManagerID, string PhoneAll, string NetworkDealerCode, int LoggingEmpID, string VATNumber, int SaleEmployeeID, string DealerCode) {
            // VATNumber and SaleEmployeeID sit between LoggingEmpID and DealerCode, so DealerCode
            // stays the last element of the request.
            object[] results = this.Invoke("DealerSearchWithVatNumberForDistribution", new object[] {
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
                        DealerCode});
            // A service fault surfaces as an exception from Invoke, never as a null DataSet at
            // this line.
            return ((System.Data.DataSet)(results[0]));
        }
    }
}
