/*
 * Extends the wsMain SOAP client with synchronous web-method calls and adds no state of its own.
 * Each method packs its arguments, in declaration order, into an object array and passes it to
 * SoapHttpClientProtocol.Invoke. Invoke writes them as child elements of a document-literal
 * wrapped request, posts it with the SOAPAction named in the attribute, blocks until the reply
 * arrives and returns the decoded values. Index 0 of that array holds the return value, and any
 * ref parameters come back at indexes 1 onward in their declaration order. Methods that share a C#
 * name go out under distinct message names, so every call depends only on its arguments and the
 * proxy's base settings such as Url and Timeout.
 */
namespace Calritro.View.Common.ws {
    
    // Web methods that the client calls on wsMain and the generated pieces lack, with the
    // parameter, ByRef and return types that the call sites imply. A second form of a method
    // goes on the wire under its own message name (WebMethodAttribute MessageName).
    public partial class wsMain : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AcceleratorListForNetwork", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AcceleratorListForNetwork(int Network, string strDealerCode) {
            // The strings passed to Invoke here and below must match the method's name or its
            // MessageName, because the proxy uses that string to find the SOAP metadata it built
            // from the attributes. The array's order must also follow the parameter list, since
            // entries are matched to parameters by position. Swapping Network and strDealerCode
            // here would send each value under the other's element name.
            object[] results = this.Invoke("AcceleratorListForNetwork", new object[] {
                        Network,
                        strDealerCode});
            // The result comes back untyped, so it is cast here. A DataSet cast lets a null reply
            // through as null rather than throwing, so callers should check for null before
            // reading Tables. Any other reply type would raise InvalidCastException at this line.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AddressDelete", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool AddressDelete(int AddressID, int EmployeeID, string strDealerCode) {
            // With wrapped literal style, each C# parameter name becomes the name of an XML
            // element in the request. Renaming AddressID or EmployeeID in this signature therefore
            // changes what the service receives, even though the C# code still compiles.
            object[] results = this.Invoke("AddressDelete", new object[] {
                        AddressID,
                        EmployeeID,
                        strDealerCode});
            // The bool is unboxed from object, so a null at results[0] would raise
            // NullReferenceException here instead of yielding false. A reply holding a different
            // type would raise InvalidCastException.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AddressTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet AddressTypeList(int iAddressTypeID, string strDealerCode) {
            // The int is boxed into the object array and always sent. A caller that passes 0 for
            // iAddressTypeID sends the element with text "0"; it cannot leave the element out.
            object[] results = this.Invoke("AddressTypeList", new object[] {
                        iAddressTypeID,
                        strDealerCode});
            // The DataSet is rebuilt on the client from the schema and rows in the response.
            // Changes the caller makes to it stay local until some save call sends a DataSet back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/AutoCommissionReconciliationSave_LogicInDAL_Commpressed", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] AutoCommissionReconciliationSave_LogicInDAL_Commpressed(System.Data.DataSet mdsConfigurationPass, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] byAutoCommissionReconciliationSaveCompressed_DAL_LogicIN, System.Data.DataSet mdsLookup, System.Data.DataSet mdsCommissionStatementPass, int miMapFieldCommissionID, int miMapFieldIMEIID, int miMapFieldPhoneNumberID, int miMapFieldCommissionTypeID, int miMapFieldAgreementNumberID, int miMapFieldDateID, int miMapFieldTariffID, int miMapFieldPaymentReasonID, int miMapFieldCommentID, int miMapFieldUserNameID, string SelectedNetworks, string strDealerCode, ref decimal dCommissionDueForPeriod, bool Clawback, ref bool IsSaved, int miPhoneNoLength, bool PhoneNoStartwithZero) {
            // Twenty-one values go out in this exact order. The two ref values,
            // dCommissionDueForPeriod and IsSaved, are sent with their current contents as well as
            // returned. The byte array is written as base64 text, about 4 characters for every 3
            // bytes, so a 300,000-byte payload becomes roughly 400,000 characters on the wire. Any
            // fault from the service surfaces from Invoke as an exception before either ref
            // variable is touched.
            object[] results = this.Invoke("AutoCommissionReconciliationSave_LogicInDAL_Commpressed", new object[] {
                        mdsConfigurationPass,
                        byAutoCommissionReconciliationSaveCompressed_DAL_LogicIN,
                        mdsLookup,
                        mdsCommissionStatementPass,
                        miMapFieldCommissionID,
                        miMapFieldIMEIID,
                        miMapFieldPhoneNumberID,
                        miMapFieldCommissionTypeID,
                        miMapFieldAgreementNumberID,
                        miMapFieldDateID,
                        miMapFieldTariffID,
                        miMapFieldPaymentReasonID,
                        miMapFieldCommentID,
                        miMapFieldUserNameID,
                        SelectedNetworks,
                        strDealerCode,
                        dCommissionDueForPeriod,
                        Clawback,
                        IsSaved,
                        miPhoneNoLength,
                        PhoneNoStartwithZero});
            // Ref results follow the return value in declaration order: dCommissionDueForPeriod is
            // the first ref parameter, so it sits at index 1. If a caller passed 0m and the reply
            // carries 125.50, the caller's variable reads 125.50 after this line.
            dCommissionDueForPeriod = ((decimal)(results[1]));
            // IsSaved is the second ref parameter and so comes from index 2. Moving either ref
            // parameter within the signature would shift these indexes, and the casts would then
            // mix up the decimal and the bool.
            IsSaved = ((bool)(results[2]));
            // The return value is read last, but from index 0. The byte array is handed back as
            // the serializer decoded it from base64, with no further processing on the client.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/BulkOutstandingSettlementImportDetail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BulkOutstandingSettlementImportDetail(System.Data.DataSet Result, System.Data.DataSet BulkImportHead, string strDealerCode) {
            // Two DataSets travel in one request, each with its own schema and data. The size of
            // this call therefore grows with the rows in both Result and BulkImportHead.
            object[] results = this.Invoke("BulkOutstandingSettlementImportDetail", new object[] {
                        Result,
                        BulkImportHead,
                        strDealerCode});
            // Whatever DataSet the service returns is handed straight to the caller. Nothing here
            // merges it into the DataSets that were sent.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/BulkOutstandingSettlementImportHeaderList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet BulkOutstandingSettlementImportHeaderList(int iBulkOutstandingSettlementImportHeaderID, string strDealerCode) {
            // The call blocks the calling thread until the reply arrives or the proxy's Timeout
            // expires. SoapHttpClientProtocol's default Timeout is 100,000 milliseconds.
            object[] results = this.Invoke("BulkOutstandingSettlementImportHeaderList", new object[] {
                        iBulkOutstandingSettlementImportHeaderID,
                        strDealerCode});
            // The returned DataSet is cast without inspection. Callers get null if the service
            // returns no result element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignProcessingOrderTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignProcessingOrderTypeList(string strDealerCode) {
            // strDealerCode is the only argument, so the request body is just the wrapper element
            // with one child.
            object[] results = this.Invoke("CampaignProcessingOrderTypeList", new object[] {
                        strDealerCode});
            // The same cast pattern applies as elsewhere: a null reply gives null, and a wrong
            // type throws InvalidCastException.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CampaignProspectAccountManagerList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CampaignProspectAccountManagerList(int CampaignID, string strDealerCode) {
            // CampaignID is boxed as an int and sent as decimal digits. Negative values are sent
            // as they are, with no range check on the client.
            object[] results = this.Invoke("CampaignProspectAccountManagerList", new object[] {
                        CampaignID,
                        strDealerCode});
            // The returned DataSet carries whatever tables the service puts in its response. This
            // method does not check them.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ChannelList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ChannelList(string strDealerCode) {
            // The request has a single parameter, and the SOAPAction header value comes from the
            // first argument of the attribute above.
            object[] results = this.Invoke("ChannelList", new object[] {
                        strDealerCode});
            // The result is cast straight to DataSet. A missing result element gives null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CheckDuplicateSupplierReference", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CheckDuplicateSupplierReference(int SupplierID, string SupplierReference, string strDealerCode) {
            // The supplier reference goes out as XML text. The serializer escapes characters such
            // as & and <, so callers need not encode them.
            object[] results = this.Invoke("CheckDuplicateSupplierReference", new object[] {
                        SupplierID,
                        SupplierReference,
                        strDealerCode});
            // The service's true or false is unboxed here. There is no third state, so a failed
            // check on the server can only reach the caller as an exception from Invoke.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CheckService", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CheckService() {
            // new object[0] sends an empty wrapper element. The array must still be
            // non-empty-safe, because Invoke expects one entry per parameter and this method has
            // none.
            object[] results = this.Invoke("CheckService", new object[0]);
            // A successful round trip with a false result and a transport failure look different:
            // the first returns false, the second throws from Invoke. Code that uses this as a
            // health probe has to catch exceptions as well as test the bool.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ClockInOutSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ClockInOutSelect(int SiteID, int EmployeeID, System.DateTime ClockInOutDate, bool ClockOut, string strDealerCode) {
            // ClockInOutDate is a DateTime, a value type, so it always carries a date. An unset
            // value goes out as 0001-01-01T00:00:00, not as a missing element. XmlSerializer
            // writes the offset according to the value's Kind: Local values carry the machine's
            // offset, Utc values end in Z, and Unspecified values carry none.
            object[] results = this.Invoke("ClockInOutSelect", new object[] {
                        SiteID,
                        EmployeeID,
                        ClockInOutDate,
                        ClockOut,
                        strDealerCode});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ClockInOutUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ClockInOutUpdate(System.Data.DataSet oClockInOut, string strDealerCode) {
            // oClockInOut is sent complete with its schema and data, so the service sees the row
            // states the caller's DataSet held when it was passed in.
            object[] results = this.Invoke("ClockInOutUpdate", new object[] {
                        oClockInOut,
                        strDealerCode});
            // The DataSet from the reply is a different object from oClockInOut. Callers that want
            // the saved values must use the returned one.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionForEligibilityCheckSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void ConnectionForEligibilityCheckSave(System.Data.DataSet Connect, bool bConnectionForEligibilityCheck, string strDealerCode) {
            // A void web method still waits for the response. Invoke returns only after the
            // service answers, and a SOAP fault arrives as an exception even though there is no
            // result to read.
            this.Invoke("ConnectionForEligibilityCheckSave", new object[] {
                        Connect,
                        bConnectionForEligibilityCheck,
                        strDealerCode});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionPendingConnectionSearchForManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] ConnectionPendingConnectionSearchForManager(string Contactref, string Phone, int iConnectionPendingConnectionSearchForManagerID, int SiteID, string Customer, int EmployeeID, string SalesOrderRef, string strDealerCode, int NetwirkStatus) {
            // Nine values go out in signature order. NetwirkStatus is last, so a caller must not
            // assume it follows the other ints.
            object[] results = this.Invoke("ConnectionPendingConnectionSearchForManager", new object[] {
                        Contactref,
                        Phone,
                        iConnectionPendingConnectionSearchForManagerID,
                        SiteID,
                        Customer,
                        EmployeeID,
                        SalesOrderRef,
                        strDealerCode,
                        NetwirkStatus});
            // base64 in the reply is decoded back into bytes by the serializer before this cast.
            // The bytes are handed on unchanged and may be null if no result element came back.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ContactCategoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ContactCategoryList(int iContactCategoryID, string strDealerCode) {
            // iContactCategoryID is always sent, 0 included, because an int has no absent value.
            object[] results = this.Invoke("ContactCategoryList", new object[] {
                        iContactCategoryID,
                        strDealerCode});
            // The returned DataSet is passed back without checks.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CountryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CountryList(string strDealerCode) {
            // Only the dealer code is sent, so the request body holds one element.
            object[] results = this.Invoke("CountryList", new object[] {
                        strDealerCode});
            // The DataSet cast passes null through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CreateInvoicesAndPrintForSaleOrder", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CreateInvoicesAndPrintForSaleOrder(int SiteID, int WorkstationID, System.Data.DataSet InvoicesToPrint, string strDealerCode) {
            // The InvoicesToPrint DataSet is sent whole, so its size grows with the rows the
            // caller includes.
            object[] results = this.Invoke("CreateInvoicesAndPrintForSaleOrder", new object[] {
                        SiteID,
                        WorkstationID,
                        InvoicesToPrint,
                        strDealerCode});
            // The reply DataSet is separate from InvoicesToPrint. Nothing here copies results back
            // into the DataSet that was sent.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CreditCheckPendingConnectionSearchForManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] CreditCheckPendingConnectionSearchForManager(string Contactref, string Phone, int iCreditCheckPendingConnectionSearchForManagerID, int SiteID, string Customer, int EmployeeID, string SalesOrderRef, string strDealerCode, int NetwirkStatus) {
            // The parameters match ConnectionPendingConnectionSearchForManager in type and order,
            // but the message name differs, so each call goes to its own SOAPAction and request
            // element.
            object[] results = this.Invoke("CreditCheckPendingConnectionSearchForManager", new object[] {
                        Contactref,
                        Phone,
                        iCreditCheckPendingConnectionSearchForManagerID,
                        SiteID,
                        Customer,
                        EmployeeID,
                        SalesOrderRef,
                        strDealerCode,
                        NetwirkStatus});
            // The byte array from index 0 is returned as decoded. Nothing on the client checks its
            // length or content.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerDeliveryStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerDeliveryStatusList(int iCustomerDeliveryStatusID, string strDealerCode) {
            // The ID is sent as an int element, with no range check on the client.
            object[] results = this.Invoke("CustomerDeliveryStatusList", new object[] {
                        iCustomerDeliveryStatusID,
                        strDealerCode});
            // The cast returns null if the reply carried no DataSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerInitialByteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] CustomerInitialByteList(int CustomerID, int EmployeeID, string strDealerCode) {
            // Three parameters are sent, and the reply is bytes rather than a DataSet, so the
            // caller is responsible for turning them into something usable.
            object[] results = this.Invoke("CustomerInitialByteList", new object[] {
                        CustomerID,
                        EmployeeID,
                        strDealerCode});
            // The returned bytes may be null. A caller that reads Length without checking would
            // throw NullReferenceException.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerKitFundStatement", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerKitFundStatement(int CustomerID, System.DateTime dtCustomerKitFundStatement, System.DateTime dtCustomerKitFundStatement2, string strDealerCode) {
            // Both dates are value types and always sent. A caller passing DateTime.MinValue for
            // either sends 0001-01-01T00:00:00, which the service receives as a real date.
            object[] results = this.Invoke("CustomerKitFundStatement", new object[] {
                        CustomerID,
                        dtCustomerKitFundStatement,
                        dtCustomerKitFundStatement2,
                        strDealerCode});
            // The DataSet cast passes a null result through as null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerKitFundSummary", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomerKitFundSummary(int CustomerID, int SaleOrderID, string strDealerCode) {
            // Three values are sent, with CustomerID first. Swapping CustomerID and SaleOrderID at
            // a call site still compiles, because both are int, but it sends each number under the
            // wrong element.
            object[] results = this.Invoke("CustomerKitFundSummary", new object[] {
                        CustomerID,
                        SaleOrderID,
                        strDealerCode});
            // The DataSet is handed back as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomizableReportSetupList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomizableReportSetupList(int SiteID, int iCustomizableReportSetupID, string strDealerCode) {
            // SiteID and iCustomizableReportSetupID are both ints, so a swapped pair at a call
            // site compiles cleanly. The elements are matched by position in this array.
            object[] results = this.Invoke("CustomizableReportSetupList", new object[] {
                        SiteID,
                        iCustomizableReportSetupID,
                        strDealerCode});
            // The returned DataSet comes straight from Invoke's result array.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomizableReportSiteChannelList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomizableReportSiteChannelList(int siteID, string strDealerCode) {
            // The lowercase siteID is the element name on the wire. Changing its case here would
            // change the element the service sees.
            object[] results = this.Invoke("CustomizableReportSiteChannelList", new object[] {
                        siteID,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomizableReportTemplateByCustomizableReportTemplateIDList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomizableReportTemplateByCustomizableReportTemplateIDList(int iCustomizableReportTemplateID, string strDealerCode) {
            // The request carries one ID and the dealer code.
            object[] results = this.Invoke("CustomizableReportTemplateByCustomizableReportTemplateIDList", new object[] {
                        iCustomizableReportTemplateID,
                        strDealerCode});
            // The cast fails with InvalidCastException only if the reply is not a DataSet; a null
            // reply passes through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomizableReportTemplateByCustomizableReportTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet CustomizableReportTemplateByCustomizableReportTypeList(int iCustomizableReportTypeID, string strDealerCode) {
            // This differs from the call above only in the ID's meaning and the message name, so
            // picking the wrong method sends a valid-looking request to the other operation.
            object[] results = this.Invoke("CustomizableReportTemplateByCustomizableReportTypeList", new object[] {
                        iCustomizableReportTypeID,
                        strDealerCode});
            // The DataSet result is returned as is.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/Cv2AvsCheckResultTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet Cv2AvsCheckResultTypeList(string strDealerCode) {
            // Only the dealer code is sent.
            object[] results = this.Invoke("Cv2AvsCheckResultTypeList", new object[] {
                        strDealerCode});
            // A null reply yields null here.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerInfo", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerInfo(string strDealerCode, string REPOSITORYKEY) {
            // Parameter order is dealer code first, then REPOSITORYKEY. Both are strings, so
            // swapping them at a call site compiles but sends each value under the other element.
            object[] results = this.Invoke("DealerInfo", new object[] {
                        strDealerCode,
                        REPOSITORYKEY});
            // The DataSet from index 0 is returned to the caller.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnDetailStatusUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void DealerReturnDetailStatusUpdate(string DealerReturnDetails, bool bDealerReturnDetailStatus, string strDealerCode) {
            // DealerReturnDetails is passed as one string, not a DataSet, so whatever the caller
            // places in it is sent as escaped XML text.
            this.Invoke("DealerReturnDetailStatusUpdate", new object[] {
                        DealerReturnDetails,
                        bDealerReturnDetailStatus,
                        strDealerCode});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnItemSearchWithTrackableNumberRange", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerReturnItemSearchWithTrackableNumberRange(int pDealerID, string pStartSerial, string pEndSerial, int pRangeQty, int pTrackableFormatID, string pTrackableIDList, string strDealerCode) {
            // Seven values are sent. pStartSerial and pEndSerial are strings, so serial numbers
            // with leading zeros keep them; an int would not.
            object[] results = this.Invoke("DealerReturnItemSearchWithTrackableNumberRange", new object[] {
                        pDealerID,
                        pStartSerial,
                        pEndSerial,
                        pRangeQty,
                        pTrackableFormatID,
                        pTrackableIDList,
                        strDealerCode});
            // The returned DataSet is handed back unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnSaleOrderSaveWithTransactionByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] DealerReturnSaleOrderSaveWithTransactionByte([System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] Temporary, int SiteID, int EmployeeID, bool bDealerReturnSaleOrderSaveWithTransactionByte, bool IscompleteInvoice, int WorkstationID, string strDealerCode) {
            // The Temporary byte array is sent as base64. A null array is written by the
            // serializer as an empty or missing element rather than raising an exception here.
            object[] results = this.Invoke("DealerReturnSaleOrderSaveWithTransactionByte", new object[] {
                        Temporary,
                        SiteID,
                        EmployeeID,
                        bDealerReturnSaleOrderSaveWithTransactionByte,
                        IscompleteInvoice,
                        WorkstationID,
                        strDealerCode});
            // The reply bytes are returned without inspection.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnSearchForManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerReturnSearchForManager(string ReferenceDRR, string DealerDRR, string RANumberDRR, string TrackableNumberDRR, System.DateTime DateFromDRR, System.DateTime DateToDRR, int iDealerReturnSearchForManagerID, int iDealerReturnSearchForManagerID7, string strDealerCode) {
            // Both DateTime values are always sent, and their Kind decides whether an offset is
            // written. Two ints that differ only by a trailing 7 in their names are sent in that
            // order.
            object[] results = this.Invoke("DealerReturnSearchForManager", new object[] {
                        ReferenceDRR,
                        DealerDRR,
                        RANumberDRR,
                        TrackableNumberDRR,
                        DateFromDRR,
                        DateToDRR,
                        iDealerReturnSearchForManagerID,
                        iDealerReturnSearchForManagerID7,
                        strDealerCode});
            // The DataSet result is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerReturnSearchForOpen", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerReturnSearchForOpen(string Reference, string Dealer, string RANumber, string TrackableNumber, System.DateTime From, System.DateTime To, int Mode, string Product, int State, string strDealerCode) {
            // Ten arguments go out in declaration order. From and To are DateTime values and
            // always present, while Product and the reference strings are text.
            object[] results = this.Invoke("DealerReturnSearchForOpen", new object[] {
                        Reference,
                        Dealer,
                        RANumber,
                        TrackableNumber,
                        From,
                        To,
                        Mode,
                        Product,
                        State,
                        strDealerCode});
            // The cast returns null if the reply has no result element.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerSupplierInfo", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DealerSupplierInfo(string strDealerCode, int irtSupplierID, string Repository) {
            // irtSupplierID sits between two strings, so the array order must keep it in the
            // middle to match the parameter list.
            object[] results = this.Invoke("DealerSupplierInfo", new object[] {
                        strDealerCode,
                        irtSupplierID,
                        Repository});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DeapatchCollectionPendingEmailDataList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DeapatchCollectionPendingEmailDataList(int DespatchID, int SaleOrderID, string strDealerCode) {
            // DespatchID and SaleOrderID are both int and sent in that order. Reversing them at a
            // call site compiles but sends each ID under the other element.
            object[] results = this.Invoke("DeapatchCollectionPendingEmailDataList", new object[] {
                        DespatchID,
                        SaleOrderID,
                        strDealerCode});
            // The DataSet from the reply is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DeleteTblImportFieldPurchanseOrderTemp", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int DeleteTblImportFieldPurchanseOrderTemp(string strDealerCode, string ASNFileKey) {
            // ASNFileKey goes out as plain text after the dealer code.
            object[] results = this.Invoke("DeleteTblImportFieldPurchanseOrderTemp", new object[] {
                        strDealerCode,
                        ASNFileKey});
            // The int is unboxed, so a null at index 0 would throw NullReferenceException rather
            // than give 0.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DepartmentSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DepartmentSave(System.Data.DataSet oDepartment, string strDealerCode) {
            // oDepartment is serialized with its schema and rows. The reply is a separate DataSet
            // built from the response.
            object[] results = this.Invoke("DepartmentSave", new object[] {
                        oDepartment,
                        strDealerCode});
            // Callers wanting the saved values, for example keys assigned on the server, must read
            // them from this returned DataSet, not from oDepartment.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DepartmentSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DepartmentSearch(int ReordDept, string strDealerCode) {
            // One int and the dealer code are sent.
            object[] results = this.Invoke("DepartmentSearch", new object[] {
                        ReordDept,
                        strDealerCode});
            // The DataSet cast passes null through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchConnectionListBySaleOrderID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchConnectionListBySaleOrderID(int SaleOrderID, string strDealerCode) {
            // SaleOrderID is sent as the first element.
            object[] results = this.Invoke("DespatchConnectionListBySaleOrderID", new object[] {
                        SaleOrderID,
                        strDealerCode});
            // The returned DataSet is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchDetailBySaleOrderID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchDetailBySaleOrderID(int SaleOrderID, string strDealerCode) {
            // This has the same inputs as the call above but a different message name, so it
            // reaches a different operation.
            object[] results = this.Invoke("DespatchDetailBySaleOrderID", new object[] {
                        SaleOrderID,
                        strDealerCode});
            // A null reply gives null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchListBySaleOrderID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchListBySaleOrderID(int SaleOrderID, int iSaleOrderID, string strDealerCode) {
            // Two ints sit side by side here, SaleOrderID and iSaleOrderID, and both are sent.
            // Their order in this array must match the parameter order.
            object[] results = this.Invoke("DespatchListBySaleOrderID", new object[] {
                        SaleOrderID,
                        iSaleOrderID,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchListBySaleOrderIDLockSaleOrderForDespatch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchListBySaleOrderIDLockSaleOrderForDespatch(int SaleOrderID, int iSaleOrderIDLockSaleOrderForDespatchID, int EmployeeID, bool bSaleOrderIDLockSaleOrderForDespatch, ref string serverMessage, string strDealerCode) {
            // serverMessage is ref, so its current value is sent in the request as well as read
            // back. It is the fifth element here, matching the signature.
            object[] results = this.Invoke("DespatchListBySaleOrderIDLockSaleOrderForDespatch", new object[] {
                        SaleOrderID,
                        iSaleOrderIDLockSaleOrderForDespatchID,
                        EmployeeID,
                        bSaleOrderIDLockSaleOrderForDespatch,
                        serverMessage,
                        strDealerCode});
            // serverMessage is the only ref parameter, so it comes back at index 1. A string cast
            // accepts null, so the caller's variable can become null after this line.
            serverMessage = ((string)(results[1]));
            // Index 0 still holds the return value even though it is read after the ref value.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchMethodList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchMethodList(int iDespatchMethodID, string strDealerCode) {
            // The ID and the dealer code form the whole request.
            object[] results = this.Invoke("DespatchMethodList", new object[] {
                        iDespatchMethodID,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchPrintLoadData", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchPrintLoadData(bool ThisStagePrintInvoice, bool ThisStagePrintDespatchNote, bool ThisStagePrintCashBackVouchers, bool ThisStagePrintTermsAndConditions, bool ThisStagePrintLabels, bool ThisStagePrintConnectionList, bool ThisStagePrintConnections, int InvoiceID, int DespatchID, int SaleID, int Courier, int CustomerID, int WorkstationID, string strDealerCode, bool ExportSerials) {
            // Fifteen values go out. Seven leading bools each become a "true" or "false" element,
            // and ExportSerials comes last, after the dealer code, so its position in this array
            // must stay last.
            object[] results = this.Invoke("DespatchPrintLoadData", new object[] {
                        ThisStagePrintInvoice,
                        ThisStagePrintDespatchNote,
                        ThisStagePrintCashBackVouchers,
                        ThisStagePrintTermsAndConditions,
                        ThisStagePrintLabels,
                        ThisStagePrintConnectionList,
                        ThisStagePrintConnections,
                        InvoiceID,
                        DespatchID,
                        SaleID,
                        Courier,
                        CustomerID,
                        WorkstationID,
                        strDealerCode,
                        ExportSerials});
            // The DataSet is returned as the service built it.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchPrintSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchPrintSelect(int DespatchID, int Report, string strDealerCode) {
            // The Report int is sent between the despatch ID and the dealer code.
            object[] results = this.Invoke("DespatchPrintSelect", new object[] {
                        DespatchID,
                        Report,
                        strDealerCode});
            // The cast passes null through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchSaveByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] DespatchSaveByte([System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] oDespatchSaveByte, ref int DespatchID, ref bool InsertOrder, int Retail, string strDealerCode) {
            // DespatchID and InsertOrder are ref, so their current values travel in the request
            // too. A caller that passes DespatchID = 0 still sends the element "0".
            object[] results = this.Invoke("DespatchSaveByte", new object[] {
                        oDespatchSaveByte,
                        DespatchID,
                        InsertOrder,
                        Retail,
                        strDealerCode});
            // DespatchID is the first ref parameter and is read from index 1. If the reply carries
            // 4521, the caller's variable holds 4521 after this line.
            DespatchID = ((int)(results[1]));
            // InsertOrder is the second ref parameter and comes from index 2. If Invoke threw,
            // neither line runs, and both caller variables keep their old values.
            InsertOrder = ((bool)(results[2]));
            // The bytes at index 0 are returned last but were decoded with the rest of the reply.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchStatusUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void DespatchStatusUpdate(System.Data.DataSet DespatchStatusData, string strDealerCode) {
            // A void call still blocks until the response arrives. A fault from the service
            // arrives as an exception.
            this.Invoke("DespatchStatusUpdate", new object[] {
                        DespatchStatusData,
                        strDealerCode});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DespatchedBatchList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DespatchedBatchList(int ProductID, int isiteID, string strDealerCode) {
            // ProductID comes before isiteID in this array, matching the signature.
            object[] results = this.Invoke("DespatchedBatchList", new object[] {
                        ProductID,
                        isiteID,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DocumentPrintLoadData", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet DocumentPrintLoadData(int DespatchID, int SaleOrderID, int iDocumentPrintID, string strDealerCode) {
            // Three ints and the dealer code are sent in declaration order.
            object[] results = this.Invoke("DocumentPrintLoadData", new object[] {
                        DespatchID,
                        SaleOrderID,
                        iDocumentPrintID,
                        strDealerCode});
            // The DataSet from the reply is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EBusinessProcessList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EBusinessProcessList(int EE_EBUSINESS_PROCESS_ID, string strDealerCode) {
            // The underscored parameter name EE_EBUSINESS_PROCESS_ID is also the XML element name,
            // so it has to stay as written.
            object[] results = this.Invoke("EBusinessProcessList", new object[] {
                        EE_EBUSINESS_PROCESS_ID,
                        strDealerCode});
            // The cast returns null if no result element came back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EBusinessProcessListWithSupplierType", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EBusinessProcessListWithSupplierType(int iEBusinessProcessListWithSupplierTypeID, int InventoryCosting, string strDealerCode) {
            // InventoryCosting is an int sent after the process ID.
            object[] results = this.Invoke("EBusinessProcessListWithSupplierType", new object[] {
                        iEBusinessProcessListWithSupplierTypeID,
                        InventoryCosting,
                        strDealerCode});
            // The DataSet result is returned.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EBusinessSupplierList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EBusinessSupplierList(string strDealerCode) {
            // Only the dealer code is sent.
            object[] results = this.Invoke("EBusinessSupplierList", new object[] {
                        strDealerCode});
            // The DataSet is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EBusinessSupplierListBySupplierType", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EBusinessSupplierListBySupplierType(int iSupplierTypeID, string strDealerCode) {
            // iSupplierTypeID and the dealer code form the request.
            object[] results = this.Invoke("EBusinessSupplierListBySupplierType", new object[] {
                        iSupplierTypeID,
                        strDealerCode});
            // A null reply gives null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EPaymentIntegrationGet", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EPaymentIntegrationGet(int mintSOID, string strDealerCode) {
            // mintSOID goes out under that exact element name.
            object[] results = this.Invoke("EPaymentIntegrationGet", new object[] {
                        mintSOID,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EPaymentIntegrationSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EPaymentIntegrationSave(System.Data.DataSet Save, string strDealerCode) {
            // The Save DataSet is sent whole, with its schema.
            object[] results = this.Invoke("EPaymentIntegrationSave", new object[] {
                        Save,
                        strDealerCode});
            // The returned DataSet is a fresh object built from the reply.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeCategoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeCategoryList(string strDealerCode) {
            // Only the dealer code is sent.
            object[] results = this.Invoke("EmployeeCategoryList", new object[] {
                        strDealerCode});
            // The cast passes null through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeeCategorySave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeeCategorySave(System.Data.DataSet changeSet, string strDealerCode) {
            // changeSet is serialized as it stands when the call is made, so rows the caller has
            // not yet marked as changed are still sent in whatever state they hold.
            object[] results = this.Invoke("EmployeeCategorySave", new object[] {
                        changeSet,
                        strDealerCode});
            // The reply DataSet is separate from changeSet.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/EmployeePerformance", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet EmployeePerformance(System.DateTime dtEmployeePerformance, int EmployeeID, int miSiteID, string strDealerCode) {
            // The DateTime leads the array, and its Kind controls whether an offset is written.
            object[] results = this.Invoke("EmployeePerformance", new object[] {
                        dtEmployeePerformance,
                        EmployeeID,
                        miSiteID,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ExistingCustomerToTheNetwork", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ExistingCustomerToTheNetwork(int EE_NETWORK_ID, int CustomerID, string strDealerCode) {
            // The network ID comes before CustomerID. Both are int, so a swapped pair at a call
            // site compiles but sends each value under the other element.
            object[] results = this.Invoke("ExistingCustomerToTheNetwork", new object[] {
                        EE_NETWORK_ID,
                        CustomerID,
                        strDealerCode});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ExportFileColumnList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ExportFileColumnList(int iExportFileColumnID, string strDealerCode) {
            // The ID and the dealer code are sent.
            object[] results = this.Invoke("ExportFileColumnList", new object[] {
                        iExportFileColumnID,
                        strDealerCode});
            // A null reply yields null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetEBusinessProcessStoreCode", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string GetEBusinessProcessStoreCode(int EBusinessProcessID, int SiteID, string strDealerCode) {
            // Three values are sent, and the reply is read as a string.
            object[] results = this.Invoke("GetEBusinessProcessStoreCode", new object[] {
                        EBusinessProcessID,
                        SiteID,
                        strDealerCode});
            // A string cast accepts null, so callers may receive null as well as empty text.
            return ((string)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetEbusinessProcessAdditionalSettings", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetEbusinessProcessAdditionalSettings(string strDealerCode, int EE_EBUSINESS_PROCESS_ID, int ProceedInfo) {
            // The dealer code comes first here, not last. ProceedInfo is the final int.
            object[] results = this.Invoke("GetEbusinessProcessAdditionalSettings", new object[] {
                        strDealerCode,
                        EE_EBUSINESS_PROCESS_ID,
                        ProceedInfo});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetLatestInventoryAndTrackableItems", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] GetLatestInventoryAndTrackableItems(int SiteID, System.DateTime StartAt, string strDealerCode) {
            // StartAt is always sent as a full date and time. Its Kind decides whether a time-zone
            // offset is written.
            object[] results = this.Invoke("GetLatestInventoryAndTrackableItems", new object[] {
                        SiteID,
                        StartAt,
                        strDealerCode});
            // The bytes are returned as decoded from base64.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetNetworkIntegratePassword", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetNetworkIntegratePassword(int EE_NETWORK_ID, string strDealerCode) {
            // The network ID is sent first.
            object[] results = this.Invoke("GetNetworkIntegratePassword", new object[] {
                        EE_NETWORK_ID,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetNetworkList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetNetworkList(string strDealerCode, int EE_NETWORK_ID) {
            // The dealer code precedes the network ID here, the reverse of
            // GetNetworkIntegratePassword, so each call must keep its own order.
            object[] results = this.Invoke("GetNetworkList", new object[] {
                        strDealerCode,
                        EE_NETWORK_ID});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetProductClassProductCategoryListByProductClassID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetProductClassProductCategoryListByProductClassID(int ProductClassID, int NetworkID, string strDealerCode) {
            // Two ints and the dealer code are sent in signature order.
            object[] results = this.Invoke("GetProductClassProductCategoryListByProductClassID", new object[] {
                        ProductClassID,
                        NetworkID,
                        strDealerCode});
            // A null reply gives null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetSaleOrderDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetSaleOrderDetailList(int SaleOrderDetailID, bool bSaleOrder, string strDealerCode) {
            // bSaleOrder goes out as "true" or "false" between the ID and the dealer code.
            object[] results = this.Invoke("GetSaleOrderDetailList", new object[] {
                        SaleOrderDetailID,
                        bSaleOrder,
                        strDealerCode});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GetUnApprovedDealer", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GetUnApprovedDealer(string strDealerCode, string strUnApprovedDealer, string strUnApprovedDealer2, int AccountManager, int EmployeeID) {
            // The dealer code is first, followed by two strings and two ints. The three strings
            // are easy to swap at a call site without any compile error.
            object[] results = this.Invoke("GetUnApprovedDealer", new object[] {
                        strDealerCode,
                        strUnApprovedDealer,
                        strUnApprovedDealer2,
                        AccountManager,
                        EmployeeID});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/GlobalPurchaseOrderDetailListForSO", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet GlobalPurchaseOrderDetailListForSO(string NewProductIDs, string ProductCategoryIDs, string NewSaleOrderIDs, string strDealerCode) {
            // All four parameters are strings, so argument order at call sites is not
            // type-checked. A swap reaches the service under the wrong element names.
            object[] results = this.Invoke("GlobalPurchaseOrderDetailListForSO", new object[] {
                        NewProductIDs,
                        ProductCategoryIDs,
                        NewSaleOrderIDs,
                        strDealerCode});
            // The cast passes null through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/HandsetTariffMatrixListForPivot", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] HandsetTariffMatrixListForPivot(int CountryID, int SiteID, int NetworkID, int ServiceProviderID, int NetworkConnectionTypeID, int iHandsetTariffMatrixListForPivotID, int iHandsetTariffMatrixListForPivotID6, bool DisplayGP, string CurrencySymbol, string strDealerCode, bool Permited, bool mbOverrideHansetTariffRestriction, bool bHandsetTariffMatrixListForPivot, bool bHandsetTariffMatrixListForPivot13, int EmployeeID) {
            // Fifteen values are sent, mixing ints, bools and strings in a fixed order.
            // CurrencySymbol is escaped as XML text, and EmployeeID is the final element.
            object[] results = this.Invoke("HandsetTariffMatrixListForPivot", new object[] {
                        CountryID,
                        SiteID,
                        NetworkID,
                        ServiceProviderID,
                        NetworkConnectionTypeID,
                        iHandsetTariffMatrixListForPivotID,
                        iHandsetTariffMatrixListForPivotID6,
                        DisplayGP,
                        CurrencySymbol,
                        strDealerCode,
                        Permited,
                        mbOverrideHansetTariffRestriction,
                        bHandsetTariffMatrixListForPivot,
                        bHandsetTariffMatrixListForPivot13,
                        EmployeeID});
            // The reply bytes are returned without inspection.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ImportedLeadDetailSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] ImportedLeadDetailSearch(string strImportedLead, int LeadImportID, string strImportedLead2, string strDealerCode) {
            // Two strings sit on either side of an int, and the order here must mirror the
            // parameter list.
            object[] results = this.Invoke("ImportedLeadDetailSearch", new object[] {
                        strImportedLead,
                        LeadImportID,
                        strImportedLead2,
                        strDealerCode});
            // The decoded bytes, or null, are handed back.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/IncompleteReturnOrderSearchforManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] IncompleteReturnOrderSearchforManager(int SiteID, int iIncompleteReturnOrderSearchforManagerID, int EmployeeID, string SaleOrderReference, string strIncompleteReturnOrderSearchforManager, System.DateTime dtIncompleteReturnOrderSearchforManager, System.DateTime dtIncompleteReturnOrderSearchforManager6, string strDealerCode) {
            // Eight values are sent, and both DateTimes are always present.
            object[] results = this.Invoke("IncompleteReturnOrderSearchforManager", new object[] {
                        SiteID,
                        iIncompleteReturnOrderSearchforManagerID,
                        EmployeeID,
                        SaleOrderReference,
                        strIncompleteReturnOrderSearchforManager,
                        dtIncompleteReturnOrderSearchforManager,
                        dtIncompleteReturnOrderSearchforManager6,
                        strDealerCode});
            // The bytes from index 0 are returned.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InsuranceStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InsuranceStatusList(int iInsuranceStatusID, string strDealerCode) {
            // The ID and the dealer code are sent.
            object[] results = this.Invoke("InsuranceStatusList", new object[] {
                        iInsuranceStatusID,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InvoiceListWithSODetails", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet InvoiceListWithSODetails(int InvoiceNo, string strDealerCode) {
            // InvoiceNo is an int, so it is sent as digits with no leading zeros.
            object[] results = this.Invoke("InvoiceListWithSODetails", new object[] {
                        InvoiceNo,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/InvoiceUpdateMarketingStatus", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void InvoiceUpdateMarketingStatus(System.Data.DataSet oInvoiceUpdateMarketingStatus, string strDealerCode) {
            // The DataSet is sent and the call returns nothing. A fault raised on the server
            // surfaces as an exception from Invoke.
            this.Invoke("InvoiceUpdateMarketingStatus", new object[] {
                        oInvoiceUpdateMarketingStatus,
                        strDealerCode});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/KitFundCreditNoteSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet KitFundCreditNoteSave(System.Data.DataSet KitFund, string strDealerCode) {
            // KitFund is sent with its schema and rows.
            object[] results = this.Invoke("KitFundCreditNoteSave", new object[] {
                        KitFund,
                        strDealerCode});
            // The returned DataSet is separate from KitFund.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LatestLisenceInfo", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LatestLisenceInfo(int SiteId, string strDealerCode) {
            // SiteId, with a lowercase d, is the element name the service receives.
            object[] results = this.Invoke("LatestLisenceInfo", new object[] {
                        SiteId,
                        strDealerCode});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadImportDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] LeadImportDetailList(int iLeadImportID, string strDealerCode) {
            // The ID and the dealer code are sent, and the reply is bytes.
            object[] results = this.Invoke("LeadImportDetailList", new object[] {
                        iLeadImportID,
                        strDealerCode});
            // The bytes are returned as decoded.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadImportDetailSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] LeadImportDetailSave([System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] Lead, string strDealerCode) {
            // The Lead bytes go out as base64, roughly a third larger than the raw array.
            object[] results = this.Invoke("LeadImportDetailSave", new object[] {
                        Lead,
                        strDealerCode});
            // The reply bytes are handed back without inspection.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadImportFieldConfigurationDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LeadImportFieldConfigurationDetailList(int FieldConfigurationID, string strDealerCode) {
            // FieldConfigurationID and the dealer code form the request.
            object[] results = this.Invoke("LeadImportFieldConfigurationDetailList", new object[] {
                        FieldConfigurationID,
                        strDealerCode});
            // A null reply yields null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadImportFieldConfigurationInsert", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int LeadImportFieldConfigurationInsert(string strLeadImportFieldConfiguration, int CustomerType, string strDealerCode) {
            // The configuration string is sent as escaped XML text, followed by CustomerType.
            object[] results = this.Invoke("LeadImportFieldConfigurationInsert", new object[] {
                        strLeadImportFieldConfiguration,
                        CustomerType,
                        strDealerCode});
            // The int result is unboxed, so a null would throw NullReferenceException here.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadImportFieldConfigurationList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LeadImportFieldConfigurationList(int iLeadImportFieldConfigurationID, int iLeadImportFieldConfigurationID1, string strDealerCode) {
            // Two ints, whose names differ only by a trailing 1, are sent in that order.
            object[] results = this.Invoke("LeadImportFieldConfigurationList", new object[] {
                        iLeadImportFieldConfigurationID,
                        iLeadImportFieldConfigurationID1,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LeadImportList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] LeadImportList(int iLeadImportID, string strDealerCode) {
            // The request matches LeadImportDetailList in shape but goes under a different message
            // name.
            object[] results = this.Invoke("LeadImportList", new object[] {
                        iLeadImportID,
                        strDealerCode});
            // The bytes are returned as decoded.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListCampaignProspectListAllocatedEmail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListCampaignProspectListAllocatedEmail(int CampaignID, int EmployeeID, string strDealerCode) {
            // CampaignID and EmployeeID are both int and sent in that order.
            object[] results = this.Invoke("ListCampaignProspectListAllocatedEmail", new object[] {
                        CampaignID,
                        EmployeeID,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListCampaignProspectListEmail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListCampaignProspectListEmail(int CampaignID, string strDealerCode) {
            // The campaign ID and the dealer code are sent.
            object[] results = this.Invoke("ListCampaignProspectListEmail", new object[] {
                        CampaignID,
                        strDealerCode});
            // The cast passes null through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListChannelSaleProcess", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListChannelSaleProcess(string strDealerCode) {
            // Only the dealer code is sent.
            object[] results = this.Invoke("ListChannelSaleProcess", new object[] {
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListCreditResults", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListCreditResults(System.DateTime fromDate, System.DateTime toDate, int Site, int CreditCheckStatus, int Connected, int ConnectionType, string strDealerCode) {
            // Seven values are sent. The two DateTimes lead and are always present, and four ints
            // follow before the dealer code.
            object[] results = this.Invoke("ListCreditResults", new object[] {
                        fromDate,
                        toDate,
                        Site,
                        CreditCheckStatus,
                        Connected,
                        ConnectionType,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListDealerUserNameExists", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListDealerUserNameExists(int miDealerID, string UserName, string strDealerCode) {
            // UserName is sent as escaped text between the dealer ID and the dealer code.
            object[] results = this.Invoke("ListDealerUserNameExists", new object[] {
                        miDealerID,
                        UserName,
                        strDealerCode});
            // A null reply yields null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListNetworkIntegrationCreditCheckByID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ListNetworkIntegrationCreditCheckByID(int NetworkIntegCreditCheckID, string strDealerCode) {
            // The credit-check ID and the dealer code form the request.
            object[] results = this.Invoke("ListNetworkIntegrationCreditCheckByID", new object[] {
                        NetworkIntegCreditCheckID,
                        strDealerCode});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LoadPromotions", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LoadPromotions(int CustomerID, int SiteID, int iPromotionsID, string strPromotions, string strDealerCode) {
            // Five values are sent, with strPromotions as plain text after the ID.
            object[] results = this.Invoke("LoadPromotions", new object[] {
                        CustomerID,
                        SiteID,
                        iPromotionsID,
                        strPromotions,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/LoanPhoneReturnPendingSearchForManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet LoanPhoneReturnPendingSearchForManager(int UserID, int SiteID, string DefectRef24, string Customer24, string PhoneNo24, System.DateTime FromDate24, System.DateTime ToDate24, string LoanPhoneProduct24, string TrackableNoLoanPhone, string strDealerCode) {
            // Ten values are sent. The two dates are always present, and the rest are strings
            // apart from the two leading ints.
            object[] results = this.Invoke("LoanPhoneReturnPendingSearchForManager", new object[] {
                        UserID,
                        SiteID,
                        DefectRef24,
                        Customer24,
                        PhoneNo24,
                        FromDate24,
                        ToDate24,
                        LoanPhoneProduct24,
                        TrackableNoLoanPhone,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ManufacturerList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ManufacturerList(int iManufacturerID, string strDealerCode) {
            // The ID and the dealer code are sent.
            object[] results = this.Invoke("ManufacturerList", new object[] {
                        iManufacturerID,
                        strDealerCode});
            // The cast passes null through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ManufacturerSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ManufacturerSave(System.Data.DataSet mdsTemp, string strDealerCode) {
            // mdsTemp is serialized as it stands at the moment of the call.
            object[] results = this.Invoke("ManufacturerSave", new object[] {
                        mdsTemp,
                        strDealerCode});
            // The reply DataSet is a new object.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/MaritalStatusList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet MaritalStatusList(int iMaritalStatusID, string strDealerCode) {
            // The ID and the dealer code form the request.
            object[] results = this.Invoke("MaritalStatusList", new object[] {
                        iMaritalStatusID,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/NetworkIntegrationCreditCheckList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet NetworkIntegrationCreditCheckList(int CustomerID, int NetworkID, string PhoneNumber, string strDealerCode) {
            // Four values are sent under the plain message name NetworkIntegrationCreditCheckList.
            object[] results = this.Invoke("NetworkIntegrationCreditCheckList", new object[] {
                        CustomerID,
                        NetworkID,
                        PhoneNumber,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/NetworkIntegrationCreditCheckList1", RequestElementName="NetworkIntegrationCreditCheckList1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="NetworkIntegrationCreditCheckList1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="NetworkIntegrationCreditCheckList1")]
        [return: System.Xml.Serialization.XmlElementAttribute("NetworkIntegrationCreditCheckList1Result")]
        public System.Data.DataSet NetworkIntegrationCreditCheckList(int CustomerID, int NetworkID, string PhoneNumber, string strDealerCode, int tConnectionType) {
            // This overload adds tConnectionType and goes out as
            // NetworkIntegrationCreditCheckList1. The call site picks it by argument count: with
            // five arguments, (1, 2, "07...", code, 3), C# binds here, and with four it binds to
            // the method above.
            object[] results = this.Invoke("NetworkIntegrationCreditCheckList1", new object[] {
                        CustomerID,
                        NetworkID,
                        PhoneNumber,
                        strDealerCode,
                        tConnectionType});
            // The result element is named NetworkIntegrationCreditCheckList1Result, as set in the
            // return attribute above, so the reply is matched under that name.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/NetworkIntegrationCreditCheckSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int NetworkIntegrationCreditCheckSave(System.Data.DataSet ds, string strDealerCode) {
            // ds is sent whole, and the reply is an int.
            object[] results = this.Invoke("NetworkIntegrationCreditCheckSave", new object[] {
                        ds,
                        strDealerCode});
            // The int is unboxed, so a null reply throws rather than giving 0.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/NetworkIntegrationCreditCheckStatusUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int NetworkIntegrationCreditCheckStatusUpdate(System.Data.DataSet ndsNetworkCreditResults, string strDealerCode) {
            // The credit-result DataSet is sent with its schema.
            object[] results = this.Invoke("NetworkIntegrationCreditCheckStatusUpdate", new object[] {
                        ndsNetworkCreditResults,
                        strDealerCode});
            // The int result is unboxed from index 0.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/NetworkSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet NetworkSelect(int NetworkID, string strDealerCode) {
            // This form goes out under the plain NetworkSelect message name.
            object[] results = this.Invoke("NetworkSelect", new object[] {
                        NetworkID,
                        strDealerCode});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/NetworkSelect1", RequestElementName="NetworkSelect1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="NetworkSelect1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="NetworkSelect1")]
        [return: System.Xml.Serialization.XmlElementAttribute("NetworkSelect1Result")]
        public System.Data.DataSet NetworkSelect(int miNetworkID, bool SupplierID, string strDealerCode) {
            // The three-argument overload travels as NetworkSelect1. NetworkSelect(5, "X") binds
            // to the two-argument form, while NetworkSelect(5, true, "X") binds here, because of
            // the bool in second place.
            object[] results = this.Invoke("NetworkSelect1", new object[] {
                        miNetworkID,
                        SupplierID,
                        strDealerCode});
            // The reply is read under the NetworkSelect1Result element set in the return attribute
            // above.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/NetworkServiceProviderList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet NetworkServiceProviderList(int iNetworkServiceProviderID, string strDealerCode) {
            // The ID and the dealer code are sent.
            object[] results = this.Invoke("NetworkServiceProviderList", new object[] {
                        iNetworkServiceProviderID,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/NetworkUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet NetworkUpdate(System.Data.DataSet oNetwork, string strDealerCode) {
            // oNetwork is sent with its schema and rows.
            object[] results = this.Invoke("NetworkUpdate", new object[] {
                        oNetwork,
                        strDealerCode});
            // The returned DataSet is separate from oNetwork.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PACNumberPendingConnectionSearchForManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] PACNumberPendingConnectionSearchForManager(string Contactref, string Phone, int iPACNumberPendingConnectionSearchForManagerID, int SiteID, string Customer, int EmployeeID, string SalesOrderRef, string strDealerCode) {
            // Eight values are sent, the same shape as the other pending-connection searches but
            // under its own message name.
            object[] results = this.Invoke("PACNumberPendingConnectionSearchForManager", new object[] {
                        Contactref,
                        Phone,
                        iPACNumberPendingConnectionSearchForManagerID,
                        SiteID,
                        Customer,
                        EmployeeID,
                        SalesOrderRef,
                        strDealerCode});
            // The bytes are returned as decoded.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentUpdateForDealerPayments", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PaymentUpdateForDealerPayments(System.Data.DataSet dbPaymentReturn, int iPaymentUpdateForDealerPaymentsID, int SiteID, int EmployeeID, int iPaymentUpdateForDealerPaymentsID4, string strDealerCode) {
            // Six values are sent, with the DataSet first and two ints whose names differ only by
            // a trailing 4.
            object[] results = this.Invoke("PaymentUpdateForDealerPayments", new object[] {
                        dbPaymentReturn,
                        iPaymentUpdateForDealerPaymentsID,
                        SiteID,
                        EmployeeID,
                        iPaymentUpdateForDealerPaymentsID4,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PendingInvoiceCreditNoteCompleteForManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] PendingInvoiceCreditNoteCompleteForManager(string invoicereference, string strPendingInvoiceCreditNoteCompleteForManager, string strPendingInvoiceCreditNoteCompleteForManager2, System.DateTime dtPendingInvoiceCreditNoteCompleteForManager, System.DateTime dtPendingInvoiceCreditNoteCompleteForManager4, int EmployeeID, int invoiceType, string strDealerCode) {
            // Eight values are sent. Three strings lead, then two dates that are always present,
            // then EmployeeID and invoiceType.
            object[] results = this.Invoke("PendingInvoiceCreditNoteCompleteForManager", new object[] {
                        invoicereference,
                        strPendingInvoiceCreditNoteCompleteForManager,
                        strPendingInvoiceCreditNoteCompleteForManager2,
                        dtPendingInvoiceCreditNoteCompleteForManager,
                        dtPendingInvoiceCreditNoteCompleteForManager4,
                        EmployeeID,
                        invoiceType,
                        strDealerCode});
            // The reply bytes are handed back.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PendingInvoiceCreditNotePrintForManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] PendingInvoiceCreditNotePrintForManager(string invoicereference, string strPendingInvoiceCreditNotePrintForManager, string strPendingInvoiceCreditNotePrintForManager2, System.DateTime dtPendingInvoiceCreditNotePrintForManager, System.DateTime dtPendingInvoiceCreditNotePrintForManager4, int EmployeeID, int invoiceType, string strDealerCode) {
            // The parameter shape matches PendingInvoiceCreditNoteCompleteForManager exactly. Only
            // the message name separates the two, so calling the wrong one still sends a valid
            // request.
            object[] results = this.Invoke("PendingInvoiceCreditNotePrintForManager", new object[] {
                        invoicereference,
                        strPendingInvoiceCreditNotePrintForManager,
                        strPendingInvoiceCreditNotePrintForManager2,
                        dtPendingInvoiceCreditNotePrintForManager,
                        dtPendingInvoiceCreditNotePrintForManager4,
                        EmployeeID,
                        invoiceType,
                        strDealerCode});
            // The bytes are returned without inspection.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PendingSupplierInvoiceSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] PendingSupplierInvoiceSearch(string strPendingSupplierInvoice, int iPendingSupplierInvoiceID, int SiteID, int Supplier, string strPendingSupplierInvoice4, string DeliveryRef, string strDealerCode) {
            // Seven values are sent, and the two strings named strPendingSupplierInvoice and
            // strPendingSupplierInvoice4 go in that order.
            object[] results = this.Invoke("PendingSupplierInvoiceSearch", new object[] {
                        strPendingSupplierInvoice,
                        iPendingSupplierInvoiceID,
                        SiteID,
                        Supplier,
                        strPendingSupplierInvoice4,
                        DeliveryRef,
                        strDealerCode});
            // The decoded bytes, or null, are returned.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PostCodeValidatedCustomerList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PostCodeValidatedCustomerList(int CustomerID, string strDealerCode) {
            // CustomerID and the dealer code form the request.
            object[] results = this.Invoke("PostCodeValidatedCustomerList", new object[] {
                        CustomerID,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProcessFulfillmentDespatchOrdersForWithoutEbusinessProcess", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProcessFulfillmentDespatchOrdersForWithoutEbusinessProcess(System.Data.DataSet ds, int EmployeeID, int SiteID, int WorkstationID, int ShiftID, string strDealerCode) {
            // The DataSet leads and four ints follow. EmployeeID, SiteID, WorkstationID and
            // ShiftID are all int, so their order is checked only by position.
            object[] results = this.Invoke("ProcessFulfillmentDespatchOrdersForWithoutEbusinessProcess", new object[] {
                        ds,
                        EmployeeID,
                        SiteID,
                        WorkstationID,
                        ShiftID,
                        strDealerCode});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProcessSuspectedDuplicateAction", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void ProcessSuspectedDuplicateAction(System.Data.DataSet data, int iProcessSuspectedDuplicateActionID, bool UpdateLeadSource, string strDealerCode) {
            // The call returns nothing. UpdateLeadSource is sent as a "true" or "false" element.
            this.Invoke("ProcessSuspectedDuplicateAction", new object[] {
                        data,
                        iProcessSuspectedDuplicateActionID,
                        UpdateLeadSource,
                        strDealerCode});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductCategoryCommissionDelete", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void ProductCategoryCommissionDelete(int ProductCategoryCommissionID, string strDealerCode) {
            // The ID and the dealer code are sent. A fault on the server arrives as an exception.
            this.Invoke("ProductCategoryCommissionDelete", new object[] {
                        ProductCategoryCommissionID,
                        strDealerCode});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductClassList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductClassList(int iProductClassID, bool bProductClass, int iProductClassID2, string strDealerCode) {
            // Four values are sent under ProductClassList. The bool sits between the two ints.
            object[] results = this.Invoke("ProductClassList", new object[] {
                        iProductClassID,
                        bProductClass,
                        iProductClassID2,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductClassList1", RequestElementName="ProductClassList1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ProductClassList1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="ProductClassList1")]
        [return: System.Xml.Serialization.XmlElementAttribute("ProductClassList1Result")]
        public System.Data.DataSet ProductClassList(int ProductclassID, bool bProductClass, int iProductClassID, int iProductClassID3, string strDealerCode) {
            // The five-argument form is sent as ProductClassList1. With four arguments C# picks
            // the method above, and with five it picks this one, so adding a parameter to either
            // changes which calls bind where.
            object[] results = this.Invoke("ProductClassList1", new object[] {
                        ProductclassID,
                        bProductClass,
                        iProductClassID,
                        iProductClassID3,
                        strDealerCode});
            // The reply is read under ProductClassList1Result, as the return attribute above sets.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductClassProductCategoryListByNetworkID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductClassProductCategoryListByNetworkID(int NetworkID, string strDealerCode) {
            // NetworkID and the dealer code form the request.
            object[] results = this.Invoke("ProductClassProductCategoryListByNetworkID", new object[] {
                        NetworkID,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductClassProductCategorySave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void ProductClassProductCategorySave(System.Data.DataSet AllProductCategory, string strDealerCode) {
            // The AllProductCategory DataSet is sent whole, and nothing comes back except a
            // possible fault.
            this.Invoke("ProductClassProductCategorySave", new object[] {
                        AllProductCategory,
                        strDealerCode});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductClassTrackingList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductClassTrackingList(string strDealerCode) {
            // Only the dealer code is sent.
            object[] results = this.Invoke("ProductClassTrackingList", new object[] {
                        strDealerCode});
            // The cast passes null through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductKitFundSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void ProductKitFundSave(System.Data.DataSet oProductKitFund, string strDealerCode) {
            // oProductKitFund is sent with its schema, and the call has no result.
            this.Invoke("ProductKitFundSave", new object[] {
                        oProductKitFund,
                        strDealerCode});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchForRepairProducts", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSearchForRepairProducts(string SearchString, int Supplier, string strProductSearchForRepairProducts, bool Includeinactive, int ProductCategory, int Department, int Manufacturer, bool bProductSearchForRepairProducts, int SiteID, bool bProductSearchForRepairProducts9, bool bProductSearchForRepairProducts10, int ProductTypeID, string strDealerCode) {
            // Thirteen values are sent. Four bools named after the method, including ones ending
            // in 9 and 10, sit at fixed positions that the array must keep.
            object[] results = this.Invoke("ProductSearchForRepairProducts", new object[] {
                        SearchString,
                        Supplier,
                        strProductSearchForRepairProducts,
                        Includeinactive,
                        ProductCategory,
                        Department,
                        Manufacturer,
                        bProductSearchForRepairProducts,
                        SiteID,
                        bProductSearchForRepairProducts9,
                        bProductSearchForRepairProducts10,
                        ProductTypeID,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductSearchForSaleOrderPO", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductSearchForSaleOrderPO(string SearchString, int Supplier, string strProductSearchForSaleOrderPO, bool Includeinactive, int ProductCategory, int Department, int Manufacturer, int SiteID, bool bProductSearchForSaleOrderPO, string SaleOrderIDsForPO, string strDealerCode) {
            // Eleven values are sent. SaleOrderIDsForPO is a single string, so whatever list
            // format the caller builds reaches the service as plain text.
            object[] results = this.Invoke("ProductSearchForSaleOrderPO", new object[] {
                        SearchString,
                        Supplier,
                        strProductSearchForSaleOrderPO,
                        Includeinactive,
                        ProductCategory,
                        Department,
                        Manufacturer,
                        SiteID,
                        bProductSearchForSaleOrderPO,
                        SaleOrderIDsForPO,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProductTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProductTypeList(int iProductTypeID, string strDealerCode) {
            // The ID and the dealer code are sent.
            object[] results = this.Invoke("ProductTypeList", new object[] {
                        iProductTypeID,
                        strDealerCode});
            // A null reply yields null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProofPendingConnectionSearchForManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] ProofPendingConnectionSearchForManager(string Contactref, string Phone, int iProofPendingConnectionSearchForManagerID, int SiteID, string Customer, int EmployeeID, string SalesOrderRef, string strDealerCode) {
            // Eight values are sent, the same shape as the other pending-connection searches.
            object[] results = this.Invoke("ProofPendingConnectionSearchForManager", new object[] {
                        Contactref,
                        Phone,
                        iProofPendingConnectionSearchForManagerID,
                        SiteID,
                        Customer,
                        EmployeeID,
                        SalesOrderRef,
                        strDealerCode});
            // The bytes are returned as decoded.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProspectDuplicatePreviewList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ProspectDuplicatePreviewList(System.Data.DataSet Leads, string strDealerCode) {
            // The Leads DataSet is sent with its rows.
            object[] results = this.Invoke("ProspectDuplicatePreviewList", new object[] {
                        Leads,
                        strDealerCode});
            // The returned DataSet is separate from Leads.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderSelectForMail", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet PurchaseOrderSelectForMail(int PurchaseOrderID, string strDealerCode) {
            // The purchase order ID and the dealer code are sent.
            object[] results = this.Invoke("PurchaseOrderSelectForMail", new object[] {
                        PurchaseOrderID,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationPaymentElementDetailListForDisplay", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReconciliationPaymentElementDetailListForDisplay(int CurrentConnectionID, int ServiceProviderID, System.DateTime dtReconciliationPaymentElementDetailListForDisplay, string strDealerCode) {
            // The DateTime is always sent, and its Kind decides whether an offset is written.
            object[] results = this.Invoke("ReconciliationPaymentElementDetailListForDisplay", new object[] {
                        CurrentConnectionID,
                        ServiceProviderID,
                        dtReconciliationPaymentElementDetailListForDisplay,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReconciliationTypeList(string strDealerCode) {
            // Only the dealer code is sent.
            object[] results = this.Invoke("ReconciliationTypeList", new object[] {
                        strDealerCode});
            // The cast passes null through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconnectConnection", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int ReconnectConnection(int DCID, int iReconnectConnectionID, string strDealerCode) {
            // DCID and iReconnectConnectionID are both int and sent in that order.
            object[] results = this.Invoke("ReconnectConnection", new object[] {
                        DCID,
                        iReconnectConnectionID,
                        strDealerCode});
            // The int is unboxed, so a null would throw here.
            return ((int)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/Regeneratecombinations", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool Regeneratecombinations(int CountryID, int SiteID, int NetworkID, int ServiceProviderID, int ConnectionDefinitionID, int iRegeneratecombinationsID, int iRegeneratecombinationsID6, string strDealerCode) {
            // Eight values are sent: seven ints, then the dealer code.
            object[] results = this.Invoke("Regeneratecombinations", new object[] {
                        CountryID,
                        SiteID,
                        NetworkID,
                        ServiceProviderID,
                        ConnectionDefinitionID,
                        iRegeneratecombinationsID,
                        iRegeneratecombinationsID6,
                        strDealerCode});
            // The bool is unboxed from index 0, so a failure on the server reaches the caller only
            // as an exception, never as a third value.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RepairInprogressSearchForManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet RepairInprogressSearchForManager(int AllocationUser, int SiteID, string DefectRef23, string Customer23, string Phone23, System.DateTime FromDate23, System.DateTime ToDate23, bool All, int iRepairInprogressSearchForManagerID, int TeamID, string TrackableNoRepairInprogress, string strDealerCode) {
            // Twelve values are sent. All is a bool between the dates and the remaining ints.
            object[] results = this.Invoke("RepairInprogressSearchForManager", new object[] {
                        AllocationUser,
                        SiteID,
                        DefectRef23,
                        Customer23,
                        Phone23,
                        FromDate23,
                        ToDate23,
                        All,
                        iRepairInprogressSearchForManagerID,
                        TeamID,
                        TrackableNoRepairInprogress,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RepairItemCheckOutSearchForManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet RepairItemCheckOutSearchForManager(int UserID, int SiteID, string DefectRef25, string Customer25, string Phone25, System.DateTime DateFrom25, System.DateTime DateTo25, string TrackableNoDefCheckOut, string strDealerCode) {
            // Nine values are sent, and both dates are always present.
            object[] results = this.Invoke("RepairItemCheckOutSearchForManager", new object[] {
                        UserID,
                        SiteID,
                        DefectRef25,
                        Customer25,
                        Phone25,
                        DateFrom25,
                        DateTo25,
                        TrackableNoDefCheckOut,
                        strDealerCode});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RepairItemInspectionPendingSearchForManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet RepairItemInspectionPendingSearchForManager(int UserID, int SiteID, string DefectRef22, string Customer22, string PhoneNo22, System.DateTime DateFrom22, System.DateTime DateTo22, string Product22, string TrackableNo22, string strDealerCode) {
            // Ten values are sent, mostly strings, with the two dates in the middle.
            object[] results = this.Invoke("RepairItemInspectionPendingSearchForManager", new object[] {
                        UserID,
                        SiteID,
                        DefectRef22,
                        Customer22,
                        PhoneNo22,
                        DateFrom22,
                        DateTo22,
                        Product22,
                        TrackableNo22,
                        strDealerCode});
            // A null reply yields null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/RepairItemRecievingPendingSearchForManager", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet RepairItemRecievingPendingSearchForManager(int UserID, int SiteID, string DefectRef, string Customer21, string PhoneNo21, System.DateTime DateFrom, System.DateTime DateTo, string Product, string TrackableNumber, string strDealerCode) {
            // Ten values are sent in the same layout as the inspection search but under this
            // method's message name.
            object[] results = this.Invoke("RepairItemRecievingPendingSearchForManager", new object[] {
                        UserID,
                        SiteID,
                        DefectRef,
                        Customer21,
                        PhoneNo21,
                        DateFrom,
                        DateTo,
                        Product,
                        TrackableNumber,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReportFormatList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReportFormatList(string strDealerCode) {
            // Only the dealer code is sent.
            object[] results = this.Invoke("ReportFormatList", new object[] {
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReturnRejectConfirm", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void ReturnRejectConfirm(System.Data.DataSet CFR, int EmployeeID, int ShiftID, int WorkstationID, string strDealerCode, int SiteID) {
            // Here SiteID comes after the dealer code, so the array ends with SiteID to match the
            // signature.
            this.Invoke("ReturnRejectConfirm", new object[] {
                        CFR,
                        EmployeeID,
                        ShiftID,
                        WorkstationID,
                        strDealerCode,
                        SiteID});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReturnRejectUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ReturnRejectUpdate(System.Data.DataSet ConfirmReject, string strDealerCode) {
            // ConfirmReject is sent with its schema and rows.
            object[] results = this.Invoke("ReturnRejectUpdate", new object[] {
                        ConfirmReject,
                        strDealerCode});
            // The returned DataSet is separate from ConfirmReject.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleDataList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleDataList(int iSaleID, bool bSale, int SiteID, string strDealerCode) {
            // Four values are sent, with the bool in second place.
            object[] results = this.Invoke("SaleDataList", new object[] {
                        iSaleID,
                        bSale,
                        SiteID,
                        strDealerCode});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleDataListForSeletedInvoices", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleDataListForSeletedInvoices(string InvoiceID, string strDealerCode) {
            // InvoiceID is a string here, not an int, so the caller's text goes out unchanged as
            // XML text.
            object[] results = this.Invoke("SaleDataListForSeletedInvoices", new object[] {
                        InvoiceID,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleDataSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleDataSearch(System.DateTime dtfrom, System.DateTime To, int Status, int Supplier, bool bSale, int Site, string strDealerCode) {
            // Seven values are sent, and dtfrom and To are always present.
            object[] results = this.Invoke("SaleDataSearch", new object[] {
                        dtfrom,
                        To,
                        Status,
                        Supplier,
                        bSale,
                        Site,
                        strDealerCode});
            // A null reply yields null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleDespatchSaveByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleDespatchSaveByte([System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] bufIntegSaveByte, ref int DespatchID, ref bool Save, int iSaleDespatchSaveByteID, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] bufSaveByte, ref string Error, int SiteID, int EmployeeID, string strDealerCode) {
            // Nine values are sent. Three of them are ref: DespatchID, Save and Error. Their
            // current values go out too, so a stale Error string from an earlier call is sent to
            // the service.
            object[] results = this.Invoke("SaleDespatchSaveByte", new object[] {
                        bufIntegSaveByte,
                        DespatchID,
                        Save,
                        iSaleDespatchSaveByteID,
                        bufSaveByte,
                        Error,
                        SiteID,
                        EmployeeID,
                        strDealerCode});
            // DespatchID is the first ref parameter, so it comes back at index 1.
            DespatchID = ((int)(results[1]));
            // Save is the second ref parameter and is read from index 2.
            Save = ((bool)(results[2]));
            // Error is the third ref parameter, at index 3. A string cast accepts null, so after a
            // clean save the caller may see null here rather than empty text.
            Error = ((string)(results[3]));
            // The return value at index 0 is read last. If Invoke threw, none of these lines ran,
            // and all three ref variables keep the values the caller passed in.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderCancelList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderCancelList(int TPointSupplierID, int POSO, System.DateTime From, System.DateTime To, string Ref, string strDealerCode) {
            // Six values are sent. TPointSupplierID and POSO are ints, followed by the two dates.
            object[] results = this.Invoke("SaleOrderCancelList", new object[] {
                        TPointSupplierID,
                        POSO,
                        From,
                        To,
                        Ref,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderDataListForB2BConnecting", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderDataListForB2BConnecting(int SaleOrderID, bool bSaleOrderDataListForB2BConnecting, string strDealerCode) {
            // SaleOrderID, the bool and the dealer code are sent in that order.
            object[] results = this.Invoke("SaleOrderDataListForB2BConnecting", new object[] {
                        SaleOrderID,
                        bSaleOrderDataListForB2BConnecting,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderLayawayListByteList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderLayawayListByteList(int SiteID, string SaleOrder, int Employee, System.DateTime SaleOrderFrom, System.DateTime SaleOrderTo, System.DateTime ExpiryDate, string CustomerName, string ProductCode, string strSaleOrderLayawayListByte, string CustomerType, string Contract, string strDealerCode) {
            // Twelve values are sent. SiteID and Employee are ints, and the three dates are always
            // present, including ExpiryDate.
            object[] results = this.Invoke("SaleOrderLayawayListByteList", new object[] {
                        SiteID,
                        SaleOrder,
                        Employee,
                        SaleOrderFrom,
                        SaleOrderTo,
                        ExpiryDate,
                        CustomerName,
                        ProductCode,
                        strSaleOrderLayawayListByte,
                        CustomerType,
                        Contract,
                        strDealerCode});
            // The bytes are returned as decoded.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderRetailSaveAndReturnByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaleOrderRetailSaveAndReturnByte([System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] oSaleOrderRetailSaveAndReturnByte, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] InvoiceChanges, bool IsLayawaySale, bool SaleReturn, int SiteID, int EmployeeID, int WorkstationID, bool SettleCreditNoteWithOutstandingCredit, int OriginalSaleOrderIDForReturnSale, bool ByPassUpdate, string strDealerCode) {
            // Eleven values are sent, two of them byte arrays encoded as base64. A request
            // carrying 90,000 bytes across both arrays puts about 120,000 characters of base64 in
            // the body.
            object[] results = this.Invoke("SaleOrderRetailSaveAndReturnByte", new object[] {
                        oSaleOrderRetailSaveAndReturnByte,
                        InvoiceChanges,
                        IsLayawaySale,
                        SaleReturn,
                        SiteID,
                        EmployeeID,
                        WorkstationID,
                        SettleCreditNoteWithOutstandingCredit,
                        OriginalSaleOrderIDForReturnSale,
                        ByPassUpdate,
                        strDealerCode});
            // The reply bytes are handed back without inspection.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderRetailSaveAndReturnMinimum", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaleOrderRetailSaveAndReturnMinimum([System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] oSaleOrderRetailSaveAndReturnMinimum, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] InvoiceChanges, bool IsLayawaySale, bool SaleReturn, int SiteID, int EmployeeID, int WorkstationID, bool SettleCreditNoteWithOutstandingCredit, int OriginalSaleOrderIDForReturnSale, bool ByPassUpdate, string strDealerCode, bool PrintInvoiceReceiptMinimum, bool PrintReceipt) {
            // These are the same eleven inputs as SaleOrderRetailSaveAndReturnByte, plus
            // PrintInvoiceReceiptMinimum and PrintReceipt at the end. This call returns a DataSet
            // rather than bytes.
            object[] results = this.Invoke("SaleOrderRetailSaveAndReturnMinimum", new object[] {
                        oSaleOrderRetailSaveAndReturnMinimum,
                        InvoiceChanges,
                        IsLayawaySale,
                        SaleReturn,
                        SiteID,
                        EmployeeID,
                        WorkstationID,
                        SettleCreditNoteWithOutstandingCredit,
                        OriginalSaleOrderIDForReturnSale,
                        ByPassUpdate,
                        strDealerCode,
                        PrintInvoiceReceiptMinimum,
                        PrintReceipt});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSaveByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void SaleOrderSaveByte([System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] bytData, int OldSiteID, bool bSaleOrderSaveByte, string strDealerCode) {
            // bytData is sent as base64, and the call returns nothing beyond a possible fault.
            this.Invoke("SaleOrderSaveByte", new object[] {
                        bytData,
                        OldSiteID,
                        bSaleOrderSaveByte,
                        strDealerCode});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SalesOrderStatusSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SalesOrderStatusSelect(string strDealerCode) {
            // Only the dealer code is sent.
            object[] results = this.Invoke("SalesOrderStatusSelect", new object[] {
                        strDealerCode});
            // The cast passes null through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveCustomizableReportSetup", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void SaveCustomizableReportSetup(System.Data.DataSet ds1, string strDealerCode) {
            // ds1 is sent with its schema, and no result is read.
            this.Invoke("SaveCustomizableReportSetup", new object[] {
                        ds1,
                        strDealerCode});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveDealerReturn", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveDealerReturn(System.Data.DataSet DealerReturn, string strDealerCode) {
            // The DealerReturn DataSet is sent whole.
            object[] results = this.Invoke("SaveDealerReturn", new object[] {
                        DealerReturn,
                        strDealerCode});
            // The returned DataSet is separate from DealerReturn.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveDealerReturnByteWithTransaction", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SaveDealerReturnByteWithTransaction([System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] DealerReturn, string strDealerCode) {
            // The DealerReturn bytes go out as base64.
            object[] results = this.Invoke("SaveDealerReturnByteWithTransaction", new object[] {
                        DealerReturn,
                        strDealerCode});
            // The decoded bytes, or null, are returned.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveDealerReturnWithTransaction", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SaveDealerReturnWithTransaction(System.Data.DataSet DReturn, string strDealerCode) {
            // DReturn is sent with its rows and schema.
            object[] results = this.Invoke("SaveDealerReturnWithTransaction", new object[] {
                        DReturn,
                        strDealerCode});
            // The reply DataSet is a new object.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaveInsurance", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void SaveInsurance(System.Data.DataSet oSaveInsurance, string strDealerCode) {
            // oSaveInsurance is sent, and the call waits for the reply even though nothing is
            // returned.
            this.Invoke("SaveInsurance", new object[] {
                        oSaveInsurance,
                        strDealerCode});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ScheduleList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ScheduleList(string strDealerCode) {
            // Only the dealer code is sent.
            object[] results = this.Invoke("ScheduleList", new object[] {
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ScheduleSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ScheduleSave(System.Data.DataSet mdsSchedule, string strDealerCode) {
            // mdsSchedule is serialized at the moment of the call.
            object[] results = this.Invoke("ScheduleSave", new object[] {
                        mdsSchedule,
                        strDealerCode});
            // The returned DataSet is separate from mdsSchedule.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelectedCountry", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SelectedCountry(int CountryID, string strDealerCode) {
            // CountryID and the dealer code form the request.
            object[] results = this.Invoke("SelectedCountry", new object[] {
                        CountryID,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelfbillSearch", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SelfbillSearch(string strDealerCode, System.DateTime dtSelfbill, System.DateTime dtSelfbill2, int DealerCategory, string SelectedDearlerIDs, string SelfbillRef, bool ShowAll) {
            // The dealer code comes first, then two dates, an int, two strings and ShowAll last.
            object[] results = this.Invoke("SelfbillSearch", new object[] {
                        strDealerCode,
                        dtSelfbill,
                        dtSelfbill2,
                        DealerCategory,
                        SelectedDearlerIDs,
                        SelfbillRef,
                        ShowAll});
            // The bytes are returned as decoded.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ShiftPettyCashListForShiftPettyCashID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ShiftPettyCashListForShiftPettyCashID(int ShiftID, int ShiftPettyCashID, string strDealerCode) {
            // ShiftID and ShiftPettyCashID are both int and sent in that order.
            object[] results = this.Invoke("ShiftPettyCashListForShiftPettyCashID", new object[] {
                        ShiftID,
                        ShiftPettyCashID,
                        strDealerCode});
            // A null reply yields null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ShiftReprintSelect", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet ShiftReprintSelect(System.DateTime dteShiftStartedFrom, System.DateTime dteShiftStartedTo, System.DateTime dteShiftClosedFrom, System.DateTime dteShiftClosedTo, int SendingSite, bool IssueDateChecked, bool ModifiedDateChecked, string strDealerCode) {
            // Four DateTimes are sent, all always present, followed by an int, two bools and the
            // dealer code.
            object[] results = this.Invoke("ShiftReprintSelect", new object[] {
                        dteShiftStartedFrom,
                        dteShiftStartedTo,
                        dteShiftClosedFrom,
                        dteShiftClosedTo,
                        SendingSite,
                        IssueDateChecked,
                        ModifiedDateChecked,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteLisenceList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteLisenceList(int iSiteLisenceID, int SiteID, int iSiteLisenceID2, System.DateTime StartDate, System.DateTime ExpiryDate, string strDealerCode) {
            // Six values are sent. StartDate and ExpiryDate are always present, even when a caller
            // does not mean to filter by them.
            object[] results = this.Invoke("SiteLisenceList", new object[] {
                        iSiteLisenceID,
                        SiteID,
                        iSiteLisenceID2,
                        StartDate,
                        ExpiryDate,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SiteLisenceSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SiteLisenceSave(System.Data.DataSet oSiteLisence, string strDealerCode) {
            // oSiteLisence is sent with its schema.
            object[] results = this.Invoke("SiteLisenceSave", new object[] {
                        oSiteLisence,
                        strDealerCode});
            // The returned DataSet is separate from oSiteLisence.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SourceList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SourceList(int iSourceID, int CustomerTypeID, string strDealerCode) {
            // The source ID, CustomerTypeID and the dealer code are sent.
            object[] results = this.Invoke("SourceList", new object[] {
                        iSourceID,
                        CustomerTypeID,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SourceUpdate", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SourceUpdate(System.Data.DataSet oSource, string strDealerCode) {
            // oSource is sent whole.
            object[] results = this.Invoke("SourceUpdate", new object[] {
                        oSource,
                        strDealerCode});
            // The reply DataSet is a new object.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockAgeNotifications", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet StockAgeNotifications(int SiteID, int iStockAgeNotificationsID, int iStockAgeNotificationsID2, int iStockAgeNotificationsID3, int iStockAgeNotificationsID4, System.DateTime dtStockAgeNotifications, int iStockAgeNotificationsID6, int iStockAgeNotificationsID7, int iStockAgeNotificationsID8, int EmployeeID, int iStockAgeNotificationsID10, string strDealerCode) {
            // Twelve values are sent, ten of them ints with near-identical numbered names and one
            // DateTime at position six. Positional order is the only thing keeping them apart.
            object[] results = this.Invoke("StockAgeNotifications", new object[] {
                        SiteID,
                        iStockAgeNotificationsID,
                        iStockAgeNotificationsID2,
                        iStockAgeNotificationsID3,
                        iStockAgeNotificationsID4,
                        dtStockAgeNotifications,
                        iStockAgeNotificationsID6,
                        iStockAgeNotificationsID7,
                        iStockAgeNotificationsID8,
                        EmployeeID,
                        iStockAgeNotificationsID10,
                        strDealerCode});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierCategoryList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierCategoryList(string strDealerCode) {
            // Only the dealer code is sent.
            object[] results = this.Invoke("SupplierCategoryList", new object[] {
                        strDealerCode});
            // The cast passes null through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierContactList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet SupplierContactList(int SupplierID, string strDealerCode) {
            // SupplierID and the dealer code form the request.
            object[] results = this.Invoke("SupplierContactList", new object[] {
                        SupplierID,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierCreditNotePendingListForManagerByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SupplierCreditNotePendingListForManagerByte(int SiteID, string strDealerCode, string SupplierReturnRef, string DispatchRef, int iSupplierCreditNotePendingListForManagerByteID, int StatusID) {
            // The dealer code comes second here, after SiteID, and StatusID closes the array.
            object[] results = this.Invoke("SupplierCreditNotePendingListForManagerByte", new object[] {
                        SiteID,
                        strDealerCode,
                        SupplierReturnRef,
                        DispatchRef,
                        iSupplierCreditNotePendingListForManagerByteID,
                        StatusID});
            // The bytes are returned as decoded.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SupplierReturnUpdateWithTransactionByte", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] SupplierReturnUpdateWithTransactionByte([System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] oSupplierReturnUpdateWithTransactionByte, string strDealerCode, bool CheckStatus) {
            // The byte array goes out as base64, with CheckStatus after the dealer code.
            object[] results = this.Invoke("SupplierReturnUpdateWithTransactionByte", new object[] {
                        oSupplierReturnUpdateWithTransactionByte,
                        strDealerCode,
                        CheckStatus});
            // The reply bytes are handed back.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TaxGroupList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TaxGroupList(int DefaultTaxGroupID, string strDealerCode) {
            // DefaultTaxGroupID and the dealer code are sent.
            object[] results = this.Invoke("TaxGroupList", new object[] {
                        DefaultTaxGroupID,
                        strDealerCode});
            // A null reply yields null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TaxGroupListByProduct", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TaxGroupListByProduct(int TariffID, int CountryID, string strDealerCode) {
            // TariffID comes before CountryID. Both are int, so a swap at a call site still
            // compiles.
            object[] results = this.Invoke("TaxGroupListByProduct", new object[] {
                        TariffID,
                        CountryID,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableFormatList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TrackableFormatList(int iTrackableFormatID, string strDealerCode) {
            // The format ID and the dealer code are sent.
            object[] results = this.Invoke("TrackableFormatList", new object[] {
                        iTrackableFormatID,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/TrackableItemListForDespatchWithRange", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet TrackableItemListForDespatchWithRange(int pSiteID, int pLocationID, int pProductID, int pItemStatusID, int pSaleOrderID, string pStartSerial, string pEndSerial, int pRangeQty, int pTrackableFormatID, string pTrackableIDList, string strDealerCode) {
            // Eleven values are sent. The serial bounds are strings, so leading zeros survive, and
            // pRangeQty is an int.
            object[] results = this.Invoke("TrackableItemListForDespatchWithRange", new object[] {
                        pSiteID,
                        pLocationID,
                        pProductID,
                        pItemStatusID,
                        pSaleOrderID,
                        pStartSerial,
                        pEndSerial,
                        pRangeQty,
                        pTrackableFormatID,
                        pTrackableIDList,
                        strDealerCode});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpdateDespatchStatusForCancel", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void UpdateDespatchStatusForCancel(int DespatchID, string strDealerCode) {
            // DespatchID and the dealer code are sent, and the call blocks until the service
            // answers.
            this.Invoke("UpdateDespatchStatusForCancel", new object[] {
                        DespatchID,
                        strDealerCode});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpdateDespatchTrakingNo", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet UpdateDespatchTrakingNo(System.Data.DataSet Despatch, int EmployeeID, string strDealerCode) {
            // The Despatch DataSet is sent with EmployeeID after it.
            object[] results = this.Invoke("UpdateDespatchTrakingNo", new object[] {
                        Despatch,
                        EmployeeID,
                        strDealerCode});
            // The returned DataSet is separate from Despatch.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpdateRejectedDealer", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool UpdateRejectedDealer(int DealerID, string Reason, string RejectUser, string strDealerCode, bool bUpdateRejectedDealer) {
            // Five values are sent. Reason and RejectUser are strings escaped as XML text, and the
            // bool is last.
            object[] results = this.Invoke("UpdateRejectedDealer", new object[] {
                        DealerID,
                        Reason,
                        RejectUser,
                        strDealerCode,
                        bUpdateRejectedDealer});
            // The bool is unboxed, so a null reply throws NullReferenceException.
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpfrontSubsidyClaimServiceProviderList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet UpfrontSubsidyClaimServiceProviderList(string strDealerCode) {
            // Only the dealer code is sent.
            object[] results = this.Invoke("UpfrontSubsidyClaimServiceProviderList", new object[] {
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UserGroupTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet UserGroupTypeList(string strDealerCode) {
            // Only the dealer code is sent.
            object[] results = this.Invoke("UserGroupTypeList", new object[] {
                        strDealerCode});
            // The cast passes null through.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VATRuleProductTypeList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VATRuleProductTypeList(int iVATRuleProductTypeID, string strDealerCode) {
            // The ID and the dealer code form the request.
            object[] results = this.Invoke("VATRuleProductTypeList", new object[] {
                        iVATRuleProductTypeID,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VATRuleWithRateList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VATRuleWithRateList(string strDealerCode) {
            // Only the dealer code is sent.
            object[] results = this.Invoke("VATRuleWithRateList", new object[] {
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VocherMeListBySaleorderID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VocherMeListBySaleorderID(int soid, string strDealerCode) {
            // soid and the dealer code are sent.
            object[] results = this.Invoke("VocherMeListBySaleorderID", new object[] {
                        soid,
                        strDealerCode});
            // A null reply yields null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusCaculateDealerDetailList", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet VolumeBonusCaculateDealerDetailList(int iVolumeBonusCaculateDealerID, int iVolumeBonusCaculateDealerID1, string strDealerCode, int DealerCategory, string DealerID, int AccountManager, string SelectedNetworks) {
            // Seven values are sent. DealerID is a string here, and SelectedNetworks closes the
            // array.
            object[] results = this.Invoke("VolumeBonusCaculateDealerDetailList", new object[] {
                        iVolumeBonusCaculateDealerID,
                        iVolumeBonusCaculateDealerID1,
                        strDealerCode,
                        DealerCategory,
                        DealerID,
                        AccountManager,
                        SelectedNetworks});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/WorkstationListByID", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet WorkstationListByID(int WorkstationID, string strDealerCode) {
            // WorkstationID and the dealer code are sent.
            object[] results = this.Invoke("WorkstationListByID", new object[] {
                        WorkstationID,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/WorkstationSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataSet WorkstationSave(System.Data.DataSet mdsWorkstation, string mstrMACAddress, int LogedInSiteID, string strDealerCode) {
            // The DataSet leads, then mstrMACAddress as text, then LogedInSiteID and the dealer
            // code.
            object[] results = this.Invoke("WorkstationSave", new object[] {
                        mdsWorkstation,
                        mstrMACAddress,
                        LogedInSiteID,
                        strDealerCode});
            // The returned DataSet is separate from mdsWorkstation.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionSearchWithEmployee1", RequestElementName="ConnectionSearchWithEmployee1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ConnectionSearchWithEmployee1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="ConnectionSearchWithEmployee1")]
        [return: System.Xml.Serialization.XmlElementAttribute("ConnectionSearchWithEmployee1Result")]
        public System.Data.DataSet ConnectionSearchWithEmployee(int iServiceproviderID, System.DateTime dtActivatedDateFrom, System.DateTime dtActivatedDateTo, string sConnectionReference, string sPhoneNo, string sIMEI, string sNote, int iSiteID, int EmployeeID, string strConnectionSearchWithEmployee, string strDealerCode, bool ShowAll) {
            // This goes out as ConnectionSearchWithEmployee1 with twelve values. The two
            // activation dates are always present, and ShowAll is last.
            object[] results = this.Invoke("ConnectionSearchWithEmployee1", new object[] {
                        iServiceproviderID,
                        dtActivatedDateFrom,
                        dtActivatedDateTo,
                        sConnectionReference,
                        sPhoneNo,
                        sIMEI,
                        sNote,
                        iSiteID,
                        EmployeeID,
                        strConnectionSearchWithEmployee,
                        strDealerCode,
                        ShowAll});
            // The reply is read under ConnectionSearchWithEmployee1Result, as the return attribute
            // above sets.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ConnectionViewSearchWithEmployee1", RequestElementName="ConnectionViewSearchWithEmployee1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ConnectionViewSearchWithEmployee1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="ConnectionViewSearchWithEmployee1")]
        [return: System.Xml.Serialization.XmlElementAttribute("ConnectionViewSearchWithEmployee1Result")]
        public System.Data.DataSet ConnectionViewSearchWithEmployee(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string SaleOrderReferance, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, string sDealerName, string sCustomerName, string sPostCode, int EmployeeID, int iConStatusID, System.DateTime dtRenivalDateFrom, System.DateTime dtRenivalDateTo, string strConnectionViewSearchWithEmployee, string strDealerCode, bool ShowAll) {
            // Twenty-four values are sent. Six are DateTimes, each always present, so a search
            // that leaves a date filter unset still sends some date for it.
            object[] results = this.Invoke("ConnectionViewSearchWithEmployee1", new object[] {
                        ServiceProviderID,
                        DateFrom,
                        DateTo,
                        ConnectionReference,
                        SaleOrderReferance,
                        PhoneNumber,
                        IMEI,
                        ConnectionStatusID,
                        SiteID,
                        AllConnection,
                        sTarrifName,
                        sNote,
                        dtDisconnecteDateFrom,
                        dtDisconnectedDateTo,
                        sDealerName,
                        sCustomerName,
                        sPostCode,
                        EmployeeID,
                        iConStatusID,
                        dtRenivalDateFrom,
                        dtRenivalDateTo,
                        strConnectionViewSearchWithEmployee,
                        strDealerCode,
                        ShowAll});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerAddressListCompressed1", RequestElementName="CustomerAddressListCompressed1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="CustomerAddressListCompressed1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="CustomerAddressListCompressed1")]
        [return: System.Xml.Serialization.XmlElementAttribute("CustomerAddressListCompressed1Result", DataType="base64Binary")]
        public byte[] CustomerAddressListCompressed(int iID, string strDealerCode, bool bCustomerAddressListCompressed) {
            // This is sent as CustomerAddressListCompressed1, and the return attribute marks the
            // result as base64.
            object[] results = this.Invoke("CustomerAddressListCompressed1", new object[] {
                        iID,
                        strDealerCode,
                        bCustomerAddressListCompressed});
            // The bytes are returned as decoded.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerNameAndPostCodeValidate1", RequestElementName="CustomerNameAndPostCodeValidate1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="CustomerNameAndPostCodeValidate1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="CustomerNameAndPostCodeValidate1")]
        [return: System.Xml.Serialization.XmlElementAttribute("CustomerNameAndPostCodeValidate1Result")]
        public System.Data.DataSet CustomerNameAndPostCodeValidate(string sFirstName, string sPostCode, string strDealerCode, string LastName) {
            // LastName comes after the dealer code in this array, matching the signature rather
            // than the natural name order.
            object[] results = this.Invoke("CustomerNameAndPostCodeValidate1", new object[] {
                        sFirstName,
                        sPostCode,
                        strDealerCode,
                        LastName});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/CustomerSearchForDisplay1", RequestElementName="CustomerSearchForDisplay1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="CustomerSearchForDisplay1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="CustomerSearchForDisplay1")]
        [return: System.Xml.Serialization.XmlElementAttribute("CustomerSearchForDisplay1Result")]
        public System.Data.DataSet CustomerSearchForDisplay(string FirstName, string LastName, string Name, string OrganisationName, string CustomerCode, System.DateTime Birthday, string Reference, bool Active, string PostCode, string Street, string City, int CountryID, string Mobile, string Phone, int CustomerTypeID, int LoggingEmpID, string strDealerCode, string NetworkReference, bool bDeleted, int iCustomerSearchForDisplayID19, int iCustomerSearchForDisplayID20, bool bCustomerSearchForDisplay21) {
            // Twenty-two values are sent. Birthday is a DateTime and always present, and the last
            // three are two ints and a bool with numbered names.
            object[] results = this.Invoke("CustomerSearchForDisplay1", new object[] {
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
                        strDealerCode,
                        NetworkReference,
                        bDeleted,
                        iCustomerSearchForDisplayID19,
                        iCustomerSearchForDisplayID20,
                        bCustomerSearchForDisplay21});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerConnectionSearchWithEmployee1", RequestElementName="DealerConnectionSearchWithEmployee1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="DealerConnectionSearchWithEmployee1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="DealerConnectionSearchWithEmployee1")]
        [return: System.Xml.Serialization.XmlElementAttribute("DealerConnectionSearchWithEmployee1Result")]
        public System.Data.DataSet DealerConnectionSearchWithEmployee(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int DealerID, int SiteID, string strDealerName, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int EmployeeID, string strDealerConnectionSearchWithEmployee, string strDealerCode, bool ShowAll) {
            // Seventeen values are sent, including two disconnect dates that are always present.
            object[] results = this.Invoke("DealerConnectionSearchWithEmployee1", new object[] {
                        ServiceProviderID,
                        DateFrom,
                        DateTo,
                        ConnectionReference,
                        PhoneNumber,
                        IMEI,
                        DealerID,
                        SiteID,
                        strDealerName,
                        sTarrifName,
                        sNote,
                        dtDisconnecteDateFrom,
                        dtDisconnectedDateTo,
                        EmployeeID,
                        strDealerConnectionSearchWithEmployee,
                        strDealerCode,
                        ShowAll});
            // A null reply yields null.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerSearchWithVatNumberForDisplay1", RequestElementName="DealerSearchWithVatNumberForDisplay1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="DealerSearchWithVatNumberForDisplay1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="DealerSearchWithVatNumberForDisplay1")]
        [return: System.Xml.Serialization.XmlElementAttribute("DealerSearchWithVatNumberForDisplay1Result")]
        public System.Data.DataSet DealerSearchWithVatNumberForDisplay(string FirstName, string LastName, string Name, string OrganisationName, string CustomerCode, string Reference, bool Active, string PostCode, string Street, string City, int CountryID, string Mobile, string Phone, bool bApproved, string AlternativeRef, int CustomerCategoryID, int AccountManagerID, string PhoneAll, string DealerNetworkCode, int LoggingEmpID, string VATNumber, int Source, string strDealerCode, int SelectedIndex, bool OnlyDeleted, bool ShowAll) {
            // Twenty-six values are sent. Most are strings, so a swapped pair at a call site
            // compiles but sends each value under the wrong element.
            object[] results = this.Invoke("DealerSearchWithVatNumberForDisplay1", new object[] {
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
                        DealerNetworkCode,
                        LoggingEmpID,
                        VATNumber,
                        Source,
                        strDealerCode,
                        SelectedIndex,
                        OnlyDeleted,
                        ShowAll});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DealerSearchWithVatNumberForDistribution1", RequestElementName="DealerSearchWithVatNumberForDistribution1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="DealerSearchWithVatNumberForDistribution1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="DealerSearchWithVatNumberForDistribution1")]
        [return: System.Xml.Serialization.XmlElementAttribute("DealerSearchWithVatNumberForDistribution1Result")]
        public System.Data.DataSet DealerSearchWithVatNumberForDistribution(string FirstName, string LastName, string Name, string OrganisationName, string CustomerCode, string Reference, bool Active, string PostCode, string Street, string City, int CountryID, string Mobile, string Phone, bool bApproved, string AlternativeRef, int CustomerCategoryID, int AccountManagerID, string PhoneAll, string DealerNetworkCode, int LoggingEmpID, string VATNumber, int SaleEmployeeID, string strDealerCode, bool OnlyDeleted, bool ShowAll) {
            // The order matches DealerSearchWithVatNumberForDisplay up to VATNumber.
            // SaleEmployeeID then replaces Source, and SelectedIndex is absent.
            object[] results = this.Invoke("DealerSearchWithVatNumberForDistribution1", new object[] {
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
                        DealerNetworkCode,
                        LoggingEmpID,
                        VATNumber,
                        SaleEmployeeID,
                        strDealerCode,
                        OnlyDeleted,
                        ShowAll});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DepartmentList1", RequestElementName="DepartmentList1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="DepartmentList1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="DepartmentList1")]
        [return: System.Xml.Serialization.XmlElementAttribute("DepartmentList1Result")]
        public System.Data.DataSet DepartmentList(string strDealerCode) {
            // The one-argument form goes out as DepartmentList1.
            object[] results = this.Invoke("DepartmentList1", new object[] {
                        strDealerCode});
            // The reply is read under DepartmentList1Result.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DepartmentList2", RequestElementName="DepartmentList2", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="DepartmentList2Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="DepartmentList2")]
        [return: System.Xml.Serialization.XmlElementAttribute("DepartmentList2Result")]
        public System.Data.DataSet DepartmentList(bool bDepartment, string strDealerCode) {
            // The two-argument form goes out as DepartmentList2. DepartmentList("X") binds to the
            // method above, while DepartmentList(true, "X") binds here.
            object[] results = this.Invoke("DepartmentList2", new object[] {
                        bDepartment,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/DistributionInvoicePendingListByte1", RequestElementName="DistributionInvoicePendingListByte1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="DistributionInvoicePendingListByte1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="DistributionInvoicePendingListByte1")]
        [return: System.Xml.Serialization.XmlElementAttribute("DistributionInvoicePendingListByte1Result", DataType="base64Binary")]
        public byte[] DistributionInvoicePendingListByte(string strDealerCode, string SaleRef, string DespatchRef, System.DateTime dtDistributionInvoicePendingListByte, System.DateTime dtDistributionInvoicePendingListByte4, int DistributionInvoiceDealerID, int DealerCategory4) {
            // The dealer code leads, then two strings, two dates and two ints.
            object[] results = this.Invoke("DistributionInvoicePendingListByte1", new object[] {
                        strDealerCode,
                        SaleRef,
                        DespatchRef,
                        dtDistributionInvoicePendingListByte,
                        dtDistributionInvoicePendingListByte4,
                        DistributionInvoiceDealerID,
                        DealerCategory4});
            // The bytes are returned as decoded.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ListCallsWithOutAudiosByte1", RequestElementName="ListCallsWithOutAudiosByte1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ListCallsWithOutAudiosByte1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="ListCallsWithOutAudiosByte1")]
        [return: System.Xml.Serialization.XmlElementAttribute("ListCallsWithOutAudiosByte1Result", DataType="base64Binary")]
        public byte[] ListCallsWithOutAudiosByte(int iSiteID, int iLogedInEmployeeID, string strDealerCode, System.DateTime dtCallsWithOutAudiosByte, System.DateTime dtCallsWithOutAudiosByte4) {
            // Two ints and the dealer code precede the two dates, which are always present.
            object[] results = this.Invoke("ListCallsWithOutAudiosByte1", new object[] {
                        iSiteID,
                        iLogedInEmployeeID,
                        strDealerCode,
                        dtCallsWithOutAudiosByte,
                        dtCallsWithOutAudiosByte4});
            // The reply bytes are handed back.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PaymentList1", RequestElementName="PaymentList1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="PaymentList1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="PaymentList1")]
        [return: System.Xml.Serialization.XmlElementAttribute("PaymentList1Result")]
        public System.Data.DataSet PaymentList(int PaymentID, [System.Runtime.InteropServices.OptionalAttribute()] string oPayment, string strDealerCode) {
            // oPayment is marked Optional, so a C# caller may skip it, for example by naming the
            // other arguments, and default(string), which is null, is then placed here.
            object[] results = this.Invoke("PaymentList1", new object[] {
                        PaymentID,
                        oPayment,
                        strDealerCode});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PendingDespatchCollectionForManagerByte1", RequestElementName="PendingDespatchCollectionForManagerByte1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="PendingDespatchCollectionForManagerByte1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="PendingDespatchCollectionForManagerByte1")]
        [return: System.Xml.Serialization.XmlElementAttribute("PendingDespatchCollectionForManagerByte1Result", DataType="base64Binary")]
        public byte[] PendingDespatchCollectionForManagerByte(int iWarehouseStatus, int iStockSiteID, int TypeOfDespatch, int LogedInEmployeeID, string strDealerCode, string sDespatchReference, int iDeliveryMethodID, int iChannelID, int DealerCategory3) {
            // Nine values are sent, with the dealer code in fifth place.
            object[] results = this.Invoke("PendingDespatchCollectionForManagerByte1", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        TypeOfDespatch,
                        LogedInEmployeeID,
                        strDealerCode,
                        sDespatchReference,
                        iDeliveryMethodID,
                        iChannelID,
                        DealerCategory3});
            // The bytes are returned as decoded.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PendingDespathSearchForManagerByte1", RequestElementName="PendingDespathSearchForManagerByte1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="PendingDespathSearchForManagerByte1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="PendingDespathSearchForManagerByte1")]
        [return: System.Xml.Serialization.XmlElementAttribute("PendingDespathSearchForManagerByte1Result", DataType="base64Binary")]
        public byte[] PendingDespathSearchForManagerByte(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, string strProductBarcode, int iSearchType, int iDisplayRecords, string sSaleOrderRef, string sCustomerDealerName, int iOrderStatusID, int iChannelID, int DealerCategory) {
            // Twelve values are sent, and strProductBarcode follows the dealer code.
            object[] results = this.Invoke("PendingDespathSearchForManagerByte1", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode,
                        strProductBarcode,
                        iSearchType,
                        iDisplayRecords,
                        sSaleOrderRef,
                        sCustomerDealerName,
                        iOrderStatusID,
                        iChannelID,
                        DealerCategory});
            // The reply bytes are handed back.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PendingPickListSearchForManagerByte1", RequestElementName="PendingPickListSearchForManagerByte1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="PendingPickListSearchForManagerByte1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="PendingPickListSearchForManagerByte1")]
        [return: System.Xml.Serialization.XmlElementAttribute("PendingPickListSearchForManagerByte1Result", DataType="base64Binary")]
        public byte[] PendingPickListSearchForManagerByte(int iWarehouseStatus, int iStockSiteID, int LogedInEmployeeID, string strDealerCode, string sSaleOrderRef, string sCustomerDealerName, int iOrderStatusID, int iChannelID, int DealerCategory) {
            // Nine values are sent, the same layout as the despatch search without the barcode and
            // the two search ints.
            object[] results = this.Invoke("PendingPickListSearchForManagerByte1", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode,
                        sSaleOrderRef,
                        sCustomerDealerName,
                        iOrderStatusID,
                        iChannelID,
                        DealerCategory});
            // The bytes are returned without inspection.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ProofReviewPendingList1", RequestElementName="ProofReviewPendingList1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ProofReviewPendingList1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="ProofReviewPendingList1")]
        [return: System.Xml.Serialization.XmlElementAttribute("ProofReviewPendingList1Result", DataType="base64Binary")]
        public byte[] ProofReviewPendingList(int iSiteID, int iEmployeeID, int iReviewStatusID, System.DateTime dtSaleFromDate, System.DateTime dtSaleToDate, int iChannelID, bool bShowOnlyInAdequate, string strDealerCode, int ProofReviewQuality) {
            // Nine values are sent. The sale dates are always present, and bShowOnlyInAdequate is
            // a bool before the dealer code.
            object[] results = this.Invoke("ProofReviewPendingList1", new object[] {
                        iSiteID,
                        iEmployeeID,
                        iReviewStatusID,
                        dtSaleFromDate,
                        dtSaleToDate,
                        iChannelID,
                        bShowOnlyInAdequate,
                        strDealerCode,
                        ProofReviewQuality});
            // The decoded bytes, or null, are returned.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/PurchaseOrderSearchByWarehouseStatusByte1", RequestElementName="PurchaseOrderSearchByWarehouseStatusByte1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="PurchaseOrderSearchByWarehouseStatusByte1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="PurchaseOrderSearchByWarehouseStatusByte1")]
        [return: System.Xml.Serialization.XmlElementAttribute("PurchaseOrderSearchByWarehouseStatusByte1Result", DataType="base64Binary")]
        public byte[] PurchaseOrderSearchByWarehouseStatusByte(int iWarehouseStatus, int iStockSiteID, string strDealerCode, string strWarehouseStatus, int iWarehouseStatusID4, System.DateTime dtWarehouseStatus, System.DateTime dtWarehouseStatus6, int iWarehouseStatusID7, System.DateTime dtWarehouseStatus8, System.DateTime dtWarehouseStatus9) {
            // Ten values are sent, four of them DateTimes that are always present.
            object[] results = this.Invoke("PurchaseOrderSearchByWarehouseStatusByte1", new object[] {
                        iWarehouseStatus,
                        iStockSiteID,
                        strDealerCode,
                        strWarehouseStatus,
                        iWarehouseStatusID4,
                        dtWarehouseStatus,
                        dtWarehouseStatus6,
                        iWarehouseStatusID7,
                        dtWarehouseStatus8,
                        dtWarehouseStatus9});
            // The bytes are returned as decoded.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReconciliationDisputesSearchByteList1", RequestElementName="ReconciliationDisputesSearchByteList1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ReconciliationDisputesSearchByteList1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="ReconciliationDisputesSearchByteList1")]
        [return: System.Xml.Serialization.XmlElementAttribute("ReconciliationDisputesSearchByteList1Result", DataType="base64Binary")]
        public byte[] ReconciliationDisputesSearchByteList(int iServiceprovider, System.DateTime dtPeriodStartDate, System.DateTime dtPeriodEndDate, int iSelectedNetworks, int bPrePay, int iReconciliationStatusID, int bResolved, string sFilter, string sStatementRef, decimal Amount, decimal decReconciliationDisputesSearchByte, bool OnlyUnrecognizedPayments, string strDealerCode) {
            // Thirteen values are sent. bPrePay and bResolved are ints despite their names, and
            // the two decimals go out as exact xsd:decimal text, so 10.10 is not rounded the way a
            // double would be.
            object[] results = this.Invoke("ReconciliationDisputesSearchByteList1", new object[] {
                        iServiceprovider,
                        dtPeriodStartDate,
                        dtPeriodEndDate,
                        iSelectedNetworks,
                        bPrePay,
                        iReconciliationStatusID,
                        bResolved,
                        sFilter,
                        sStatementRef,
                        Amount,
                        decReconciliationDisputesSearchByte,
                        OnlyUnrecognizedPayments,
                        strDealerCode});
            // The reply bytes are handed back.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReturnRejectItemsForManager1", RequestElementName="ReturnRejectItemsForManager1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ReturnRejectItemsForManager1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="ReturnRejectItemsForManager1")]
        [return: System.Xml.Serialization.XmlElementAttribute("ReturnRejectItemsForManager1Result", DataType="base64Binary")]
        public byte[] ReturnRejectItemsForManager(int ChannelID, int EmployeeID, string strDealerCode, string strReturnRejectItemsForManager, string strReturnRejectItemsForManager4) {
            // Five values are sent, with two strings after the dealer code.
            object[] results = this.Invoke("ReturnRejectItemsForManager1", new object[] {
                        ChannelID,
                        EmployeeID,
                        strDealerCode,
                        strReturnRejectItemsForManager,
                        strReturnRejectItemsForManager4});
            // The bytes are returned as decoded.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ReturnSaleOrderSearchByteRetail1", RequestElementName="ReturnSaleOrderSearchByteRetail1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="ReturnSaleOrderSearchByteRetail1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="ReturnSaleOrderSearchByteRetail1")]
        [return: System.Xml.Serialization.XmlElementAttribute("ReturnSaleOrderSearchByteRetail1Result", DataType="base64Binary")]
        public byte[] ReturnSaleOrderSearchByteRetail(string sSaleOrderRef, string sInvoiceRef, int iSiteID, int iOrderStatusID, System.DateTime dtStartDate, System.DateTime dtEndDate, string sProductCode, string sPostCode, string sCustomerName, int iEmployeeID, string Mobile, int iChannelID, bool bOnlyReturnable, bool bReturnsOnly, bool bAllTypes, string ProductBarCode, string strDealerCode) {
            // Seventeen values are sent. The three bools bOnlyReturnable, bReturnsOnly and
            // bAllTypes sit together, and ProductBarCode follows them.
            object[] results = this.Invoke("ReturnSaleOrderSearchByteRetail1", new object[] {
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
                        ProductBarCode,
                        strDealerCode});
            // The reply bytes are handed back.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleHandsetTariffMatrixByteList1", RequestElementName="SaleHandsetTariffMatrixByteList1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SaleHandsetTariffMatrixByteList1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="SaleHandsetTariffMatrixByteList1")]
        [return: System.Xml.Serialization.XmlElementAttribute("SaleHandsetTariffMatrixByteList1Result", DataType="base64Binary")]
        public byte[] SaleHandsetTariffMatrixByteList(int CountryID, int SiteID, int NetworkID, int ServiceProviderID, int ConnectionTypeID, int BusinessTypeID, int ManufactureID, bool bDisplayGP, string sCurrencySymbol, string strDealerCode, bool bAllowNonSaleStaffCommission, bool mbOverrideHansetTariffRestriction) {
            // Twelve values are sent, with sCurrencySymbol escaped as XML text.
            object[] results = this.Invoke("SaleHandsetTariffMatrixByteList1", new object[] {
                        CountryID,
                        SiteID,
                        NetworkID,
                        ServiceProviderID,
                        ConnectionTypeID,
                        BusinessTypeID,
                        ManufactureID,
                        bDisplayGP,
                        sCurrencySymbol,
                        strDealerCode,
                        bAllowNonSaleStaffCommission,
                        mbOverrideHansetTariffRestriction});
            // The bytes are returned as decoded.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForManagerImprovedByte1", RequestElementName="SaleOrderSearchForManagerImprovedByte1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SaleOrderSearchForManagerImprovedByte1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="SaleOrderSearchForManagerImprovedByte1")]
        [return: System.Xml.Serialization.XmlElementAttribute("SaleOrderSearchForManagerImprovedByte1Result", DataType="base64Binary")]
        public byte[] SaleOrderSearchForManagerImprovedByte(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, int iSaleOrderTypeID, string strDealerCode, int iWithSaleOrderValue, string sProductCode, string strSaleOrderSearchForManagerImprovedByte, string strSaleOrderSearchForManagerImprovedByte9) {
            // Ten values are sent as SaleOrderSearchForManagerImprovedByte1.
            object[] results = this.Invoke("SaleOrderSearchForManagerImprovedByte1", new object[] {
                        iSiteID,
                        iOrderStatusID,
                        ChannelID,
                        EmployeeID,
                        iSaleOrderTypeID,
                        strDealerCode,
                        iWithSaleOrderValue,
                        sProductCode,
                        strSaleOrderSearchForManagerImprovedByte,
                        strSaleOrderSearchForManagerImprovedByte9});
            // The reply is read under the ...Byte1Result element set in the return attribute
            // above.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForManagerImprovedByte2", RequestElementName="SaleOrderSearchForManagerImprovedByte2", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SaleOrderSearchForManagerImprovedByte2Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="SaleOrderSearchForManagerImprovedByte2")]
        [return: System.Xml.Serialization.XmlElementAttribute("SaleOrderSearchForManagerImprovedByte2Result", DataType="base64Binary")]
        public byte[] SaleOrderSearchForManagerImprovedByte(int iSiteID, int iOrderStatusID, int ChannelID, int EmployeeID, int iSaleOrderTypeID, string strDealerCode, int iWithSaleOrderValue, string sProductCode, string strSaleOrderSearchForManagerImprovedByte, string strSaleOrderSearchForManagerImprovedByte9, int DealerCategory2) {
            // The eleven-argument form adds DealerCategory2 and goes out as ...Byte2. Call sites
            // with ten arguments bind to the method above, and those with eleven bind here.
            object[] results = this.Invoke("SaleOrderSearchForManagerImprovedByte2", new object[] {
                        iSiteID,
                        iOrderStatusID,
                        ChannelID,
                        EmployeeID,
                        iSaleOrderTypeID,
                        strDealerCode,
                        iWithSaleOrderValue,
                        sProductCode,
                        strSaleOrderSearchForManagerImprovedByte,
                        strSaleOrderSearchForManagerImprovedByte9,
                        DealerCategory2});
            // The bytes are returned as decoded.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SaleOrderSearchForPendingFulfilmentInvoiceByte1", RequestElementName="SaleOrderSearchForPendingFulfilmentInvoiceByte1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SaleOrderSearchForPendingFulfilmentInvoiceByte1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="SaleOrderSearchForPendingFulfilmentInvoiceByte1")]
        [return: System.Xml.Serialization.XmlElementAttribute("SaleOrderSearchForPendingFulfilmentInvoiceByte1Result", DataType="base64Binary")]
        public byte[] SaleOrderSearchForPendingFulfilmentInvoiceByte(int iStockSiteID, int LogedInEmployeeID, string strDealerCode, string FulfilmentRef) {
            // Four values are sent, with FulfilmentRef last.
            object[] results = this.Invoke("SaleOrderSearchForPendingFulfilmentInvoiceByte1", new object[] {
                        iStockSiteID,
                        LogedInEmployeeID,
                        strDealerCode,
                        FulfilmentRef});
            // The reply bytes are handed back.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchConnections1", RequestElementName="SearchConnections1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SearchConnections1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="SearchConnections1")]
        [return: System.Xml.Serialization.XmlElementAttribute("SearchConnections1Result")]
        public System.Data.DataSet SearchConnections(int ServiceProviderID, System.DateTime DateFrom, System.DateTime DateTo, string ConnectionReference, string PhoneNumber, string IMEI, int ConnectionStatusID, int SiteID, bool AllConnection, string sTarrifName, string sNote, System.DateTime dtDisconnecteDateFrom, System.DateTime dtDisconnectedDateTo, int LogedInEmployeeID, bool bOnlyDespatchedConnection, string strSearchConnections, string strDealerCode, bool ShowAll) {
            // Eighteen values are sent, and four of the DateTimes are always present.
            object[] results = this.Invoke("SearchConnections1", new object[] {
                        ServiceProviderID,
                        DateFrom,
                        DateTo,
                        ConnectionReference,
                        PhoneNumber,
                        IMEI,
                        ConnectionStatusID,
                        SiteID,
                        AllConnection,
                        sTarrifName,
                        sNote,
                        dtDisconnecteDateFrom,
                        dtDisconnectedDateTo,
                        LogedInEmployeeID,
                        bOnlyDespatchedConnection,
                        strSearchConnections,
                        strDealerCode,
                        ShowAll});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchSelfInvoicesForFreeTextOnly2", RequestElementName="SearchSelfInvoicesForFreeTextOnly2", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SearchSelfInvoicesForFreeTextOnly2Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="SearchSelfInvoicesForFreeTextOnly2")]
        [return: System.Xml.Serialization.XmlElementAttribute("SearchSelfInvoicesForFreeTextOnly2Result")]
        public System.Data.DataSet SearchSelfInvoicesForFreeTextOnly(string strDealerCode, int DealerID, string DealerList, int DealerCategory) {
            // Four values are sent. DealerList is a string, so its content reaches the service as
            // escaped text.
            object[] results = this.Invoke("SearchSelfInvoicesForFreeTextOnly2", new object[] {
                        strDealerCode,
                        DealerID,
                        DealerList,
                        DealerCategory});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SearchSelfInvoicesForPeriod2", RequestElementName="SearchSelfInvoicesForPeriod2", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SearchSelfInvoicesForPeriod2Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="SearchSelfInvoicesForPeriod2")]
        [return: System.Xml.Serialization.XmlElementAttribute("SearchSelfInvoicesForPeriod2Result", DataType="base64Binary")]
        public byte[] SearchSelfInvoicesForPeriod(string strDealerCode, System.DateTime CutOffDate, bool IgnoreDate, int DealerCategoryID, string DealerIDs, bool CalledFromSelfBill, bool WithoutSourceTables, string GreaterThan, string LessThan) {
            // Nine values are sent. CutOffDate is always present even when IgnoreDate is true, and
            // GreaterThan and LessThan are strings.
            object[] results = this.Invoke("SearchSelfInvoicesForPeriod2", new object[] {
                        strDealerCode,
                        CutOffDate,
                        IgnoreDate,
                        DealerCategoryID,
                        DealerIDs,
                        CalledFromSelfBill,
                        WithoutSourceTables,
                        GreaterThan,
                        LessThan});
            // The bytes are returned as decoded.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelfBillCommissionStatmentDetails2", RequestElementName="SelfBillCommissionStatmentDetails2", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SelfBillCommissionStatmentDetails2Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="SelfBillCommissionStatmentDetails2")]
        [return: System.Xml.Serialization.XmlElementAttribute("SelfBillCommissionStatmentDetails2Result", DataType="base64Binary")]
        public byte[] SelfBillCommissionStatmentDetails(string strDealerCode, System.DateTime CutOffDate, bool ignore, int iSelfBillCommissionStatmentID, bool CalledFromSelfBill, bool bInvoiceAF, bool bSelfBillCommissionStatment6) {
            // The seven-argument form goes out as SelfBillCommissionStatmentDetails2.
            object[] results = this.Invoke("SelfBillCommissionStatmentDetails2", new object[] {
                        strDealerCode,
                        CutOffDate,
                        ignore,
                        iSelfBillCommissionStatmentID,
                        CalledFromSelfBill,
                        bInvoiceAF,
                        bSelfBillCommissionStatment6});
            // The reply bytes are handed back.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SelfBillCommissionStatmentDetails3", RequestElementName="SelfBillCommissionStatmentDetails3", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SelfBillCommissionStatmentDetails3Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="SelfBillCommissionStatmentDetails3")]
        [return: System.Xml.Serialization.XmlElementAttribute("SelfBillCommissionStatmentDetails3Result", DataType="base64Binary")]
        public byte[] SelfBillCommissionStatmentDetails(string strDealerCode, System.DateTime CutOffDate, bool ignore) {
            // The three-argument form goes out as ...Details3. A call with only the dealer code,
            // the date and the flag binds here, and one with all seven binds to the method above.
            object[] results = this.Invoke("SelfBillCommissionStatmentDetails3", new object[] {
                        strDealerCode,
                        CutOffDate,
                        ignore});
            // The bytes are returned as decoded.
            return ((byte[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/SingleInvoiceSaleOrderSearch1", RequestElementName="SingleInvoiceSaleOrderSearch1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="SingleInvoiceSaleOrderSearch1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="SingleInvoiceSaleOrderSearch1")]
        [return: System.Xml.Serialization.XmlElementAttribute("SingleInvoiceSaleOrderSearch1Result")]
        public System.Data.DataSet SingleInvoiceSaleOrderSearch(int iSiteID, int ChannelID, int EmployeeID, string strDealerCode, int iWithSaleOrderValue, string strSingleInvoiceSaleOrder, string strSingleInvoiceSaleOrder6) {
            // Seven values are sent, with the two strings after iWithSaleOrderValue.
            object[] results = this.Invoke("SingleInvoiceSaleOrderSearch1", new object[] {
                        iSiteID,
                        ChannelID,
                        EmployeeID,
                        strDealerCode,
                        iWithSaleOrderValue,
                        strSingleInvoiceSaleOrder,
                        strSingleInvoiceSaleOrder6});
            // The DataSet result is handed back.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/StockInventorySearch1", RequestElementName="StockInventorySearch1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="StockInventorySearch1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="StockInventorySearch1")]
        [return: System.Xml.Serialization.XmlElementAttribute("StockInventorySearch1Result")]
        public System.Data.DataSet StockInventorySearch(int SiteID, string ProductCode, string ProductName, bool IsbActive, bool WithDetail, int DepartmentID, int ProductCategoryID, bool ShowStockHandProduct, int Location, string strDealerCode) {
            // Ten values are sent, and Location is the int just before the dealer code.
            object[] results = this.Invoke("StockInventorySearch1", new object[] {
                        SiteID,
                        ProductCode,
                        ProductName,
                        IsbActive,
                        WithDetail,
                        DepartmentID,
                        ProductCategoryID,
                        ShowStockHandProduct,
                        Location,
                        strDealerCode});
            // The DataSet is returned unchanged.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/UpdateSaleNote1", RequestElementName="UpdateSaleNote1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="UpdateSaleNote1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="UpdateSaleNote1")]
        public void UpdateSaleNote(int SaleOrderID, string Note, string InternalNote, string DeliveryInstruction, string OrderValidationNote, string strDealerCode, string WarrantyNote) {
            // Seven values are sent. WarrantyNote comes after the dealer code, and the call waits
            // for the reply though it returns nothing.
            this.Invoke("UpdateSaleNote1", new object[] {
                        SaleOrderID,
                        Note,
                        InternalNote,
                        DeliveryInstruction,
                        OrderValidationNote,
                        strDealerCode,
                        WarrantyNote});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusCaculate1", RequestElementName="VolumeBonusCaculate1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="VolumeBonusCaculate1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="VolumeBonusCaculate1")]
        public void VolumeBonusCaculate(System.Data.DataSet ds, int Year, int month, string strDealerCode, string SelectedNetworks) {
            // The DataSet leads, then Year and month as ints. A month of 13 is sent as it is, with
            // no range check on the client.
            this.Invoke("VolumeBonusCaculate1", new object[] {
                        ds,
                        Year,
                        month,
                        strDealerCode,
                        SelectedNetworks});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/VolumeBonusCaculateDealerList1", RequestElementName="VolumeBonusCaculateDealerList1", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseElementName="VolumeBonusCaculateDealerList1Response", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [System.Web.Services.WebMethodAttribute(MessageName="VolumeBonusCaculateDealerList1")]
        [return: System.Xml.Serialization.XmlElementAttribute("VolumeBonusCaculateDealerList1Result")]
        public System.Data.DataSet VolumeBonusCaculateDealerList(int Year, int month, string strDealerCode, int DealerCategory, string SelectedDearlerIDs, int AccountManager, string SelectedNetworks) {
            // Seven values are sent, with Year and month first.
            object[] results = this.Invoke("VolumeBonusCaculateDealerList1", new object[] {
                        Year,
                        month,
                        strDealerCode,
                        DealerCategory,
                        SelectedDearlerIDs,
                        AccountManager,
                        SelectedNetworks});
            // The DataSet is returned as received.
            return ((System.Data.DataSet)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/ChangePassword", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void ChangePassword(int TaskID, string UserName, string NewPassword, string strDealerCode) {
            // NewPassword is sent as plain XML text inside the request, so it is protected in
            // transit only if the proxy's Url uses HTTPS.
            this.Invoke("ChangePassword", new object[] {
                        TaskID,
                        UserName,
                        NewPassword,
                        strDealerCode});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsMain/NetworkChangePasswordRequestSave", RequestNamespace="http://tempuri.org/calritroservices/wsMain", ResponseNamespace="http://tempuri.org/calritroservices/wsMain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void NetworkChangePasswordRequestSave(int EmployeeID, string UserName, string Notes, string strDealerCode) {
            // Four values are sent, with Notes as escaped text, and the call waits for the reply
            // though it returns nothing.
            this.Invoke("NetworkChangePasswordRequestSave", new object[] {
                        EmployeeID,
                        UserName,
                        Notes,
                        strDealerCode});
        }
    }
}
