// Client proxy of the wsCustomerAPI web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsCustomerAPI {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="CustomerServiceSoap", Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class CustomerService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public CustomerService() {
            this.Url = "http://localhost/calritroservices/wsCustomerAPI.asmx";
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsCustomerAPI/CustomerSalesHistorySelect", RequestNamespace="http://tempuri.org/calritroservices/wsCustomerAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsCustomerAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfCustomerSalesHistory CustomerSalesHistorySelect(int pCustomerID, Authentication pAuthentication) {
            object[] results = this.Invoke("CustomerSalesHistorySelect", new object[] {
                        pCustomerID,
                        pAuthentication});
            return ((BusinessObjectOutOfCustomerSalesHistory)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsCustomerAPI/CustomerHistorySelect", RequestNamespace="http://tempuri.org/calritroservices/wsCustomerAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsCustomerAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfCustomerHistorySummary CustomerHistorySelect(CustomerHistorySearchParams pSearchParams, Authentication pAuthentication) {
            object[] results = this.Invoke("CustomerHistorySelect", new object[] {
                        pSearchParams,
                        pAuthentication});
            return ((BusinessObjectOutOfCustomerHistorySummary)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsCustomerAPI/CustomerHistorySaleDetailSearch", RequestNamespace="http://tempuri.org/calritroservices/wsCustomerAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsCustomerAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfSaleOrderDetail CustomerHistorySaleDetailSearch(CustomerHistorySearchParams pSearchParams, Authentication pAuthentication) {
            object[] results = this.Invoke("CustomerHistorySaleDetailSearch", new object[] {
                        pSearchParams,
                        pAuthentication});
            return ((BusinessObjectOutOfSaleOrderDetail)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsCustomerAPI/CustomerHistoryConnectionDetailSearch", RequestNamespace="http://tempuri.org/calritroservices/wsCustomerAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsCustomerAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfConnection CustomerHistoryConnectionDetailSearch(CustomerHistorySearchParams pSearchParams, Authentication pAuthentication) {
            object[] results = this.Invoke("CustomerHistoryConnectionDetailSearch", new object[] {
                        pSearchParams,
                        pAuthentication});
            return ((BusinessObjectOutOfConnection)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsCustomerAPI/CustomerHistoryCampaignDetailSearch", RequestNamespace="http://tempuri.org/calritroservices/wsCustomerAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsCustomerAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfCampaign CustomerHistoryCampaignDetailSearch(CustomerHistorySearchParams pSearchParams, Authentication pAuthentication) {
            object[] results = this.Invoke("CustomerHistoryCampaignDetailSearch", new object[] {
                        pSearchParams,
                        pAuthentication});
            return ((BusinessObjectOutOfCampaign)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsCustomerAPI/CustomerHistoryAccountDetailSearch", RequestNamespace="http://tempuri.org/calritroservices/wsCustomerAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsCustomerAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfInvoice CustomerHistoryAccountDetailSearch(CustomerHistorySearchParams pSearchParams, Authentication pAuthentication) {
            object[] results = this.Invoke("CustomerHistoryAccountDetailSearch", new object[] {
                        pSearchParams,
                        pAuthentication});
            return ((BusinessObjectOutOfInvoice)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsCustomerAPI/CustomerHistoryAllDetailSearch", RequestNamespace="http://tempuri.org/calritroservices/wsCustomerAPI", ResponseNamespace="http://tempuri.org/calritroservices/wsCustomerAPI", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfArrayOfByte CustomerHistoryAllDetailSearch(CustomerHistorySearchParams pSearchParams, Authentication pAuthentication) {
            object[] results = this.Invoke("CustomerHistoryAllDetailSearch", new object[] {
                        pSearchParams,
                        pAuthentication});
            return ((BusinessObjectOutOfArrayOfByte)(results[0]));
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class Authentication {
        
        private string userNameField;
        
        private string passwordField;
        
        private string dealerCodeField;
        
        /// <remarks/>
        public string UserName {
            get {
                return this.userNameField;
            }
            set {
                this.userNameField = value;
            }
        }
        
        /// <remarks/>
        public string Password {
            get {
                return this.passwordField;
            }
            set {
                this.passwordField = value;
            }
        }
        
        /// <remarks/>
        public string DealerCode {
            get {
                return this.dealerCodeField;
            }
            set {
                this.dealerCodeField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class CustomerSalesHistory {
        
        private System.DateTime lastSalesDateField;
        
        private int noOfPreviousSalesField;
        
        /// <remarks/>
        public System.DateTime LastSalesDate {
            get {
                return this.lastSalesDateField;
            }
            set {
                this.lastSalesDateField = value;
            }
        }
        
        /// <remarks/>
        public int NoOfPreviousSales {
            get {
                return this.noOfPreviousSalesField;
            }
            set {
                this.noOfPreviousSalesField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class CustomerHistorySearchParams {
        
        private int customerIDField;
        
        private int employeeIDField;
        
        private System.DateTime endDateField;
        
        private bool isCustomerBasicDataNeededField;
        
        private System.DateTime startDateField;
        
        /// <remarks/>
        public int CustomerID {
            get {
                return this.customerIDField;
            }
            set {
                this.customerIDField = value;
            }
        }
        
        /// <remarks/>
        public int EmployeeID {
            get {
                return this.employeeIDField;
            }
            set {
                this.employeeIDField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime EndDate {
            get {
                return this.endDateField;
            }
            set {
                this.endDateField = value;
            }
        }
        
        /// <remarks/>
        public bool IsCustomerBasicDataNeeded {
            get {
                return this.isCustomerBasicDataNeededField;
            }
            set {
                this.isCustomerBasicDataNeededField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime StartDate {
            get {
                return this.startDateField;
            }
            set {
                this.startDateField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class CustomerHistorySummary {
        
        private decimal accountBalanceField;
        
        private ReferenceData[] activitiesField;
        
        private ReferenceData[] campaignsField;
        
        private decimal cashBackBalanceField;
        
        private ReferenceData[] connectionTypesField;
        
        private decimal creditLimitField;
        
        private string customerNameField;
        
        private string emailField;
        
        private decimal kitFundBalanceField;
        
        private string mobileField;
        
        private int noOfBuyBacksField;
        
        private int noOfDefectOrdersField;
        
        private int noOfLayawaysField;
        
        private int noOfReturnsAndExchangeField;
        
        private int noOfSalesField;
        
        private string phoneField;
        
        private string referenceField;
        
        private System.DateTime registeredDateField;
        
        private decimal totalExpectedCommissionField;
        
        private decimal totalGPField;
        
        private decimal totalInvoicesAmountField;
        
        private string totalInvoicesOutstandingField;
        
        private int totalInvoicesPaidField;
        
        private decimal totalReceivedCommissionField;
        
        private int typeIDField;
        
        private Address addressField;
        
        /// <remarks/>
        public decimal AccountBalance {
            get {
                return this.accountBalanceField;
            }
            set {
                this.accountBalanceField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData[] Activities {
            get {
                return this.activitiesField;
            }
            set {
                this.activitiesField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData[] Campaigns {
            get {
                return this.campaignsField;
            }
            set {
                this.campaignsField = value;
            }
        }
        
        /// <remarks/>
        public decimal CashBackBalance {
            get {
                return this.cashBackBalanceField;
            }
            set {
                this.cashBackBalanceField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData[] ConnectionTypes {
            get {
                return this.connectionTypesField;
            }
            set {
                this.connectionTypesField = value;
            }
        }
        
        /// <remarks/>
        public decimal CreditLimit {
            get {
                return this.creditLimitField;
            }
            set {
                this.creditLimitField = value;
            }
        }
        
        /// <remarks/>
        public string CustomerName {
            get {
                return this.customerNameField;
            }
            set {
                this.customerNameField = value;
            }
        }
        
        /// <remarks/>
        public string Email {
            get {
                return this.emailField;
            }
            set {
                this.emailField = value;
            }
        }
        
        /// <remarks/>
        public decimal KitFundBalance {
            get {
                return this.kitFundBalanceField;
            }
            set {
                this.kitFundBalanceField = value;
            }
        }
        
        /// <remarks/>
        public string Mobile {
            get {
                return this.mobileField;
            }
            set {
                this.mobileField = value;
            }
        }
        
        /// <remarks/>
        public int NoOfBuyBacks {
            get {
                return this.noOfBuyBacksField;
            }
            set {
                this.noOfBuyBacksField = value;
            }
        }
        
        /// <remarks/>
        public int NoOfDefectOrders {
            get {
                return this.noOfDefectOrdersField;
            }
            set {
                this.noOfDefectOrdersField = value;
            }
        }
        
        /// <remarks/>
        public int NoOfLayaways {
            get {
                return this.noOfLayawaysField;
            }
            set {
                this.noOfLayawaysField = value;
            }
        }
        
        /// <remarks/>
        public int NoOfReturnsAndExchange {
            get {
                return this.noOfReturnsAndExchangeField;
            }
            set {
                this.noOfReturnsAndExchangeField = value;
            }
        }
        
        /// <remarks/>
        public int NoOfSales {
            get {
                return this.noOfSalesField;
            }
            set {
                this.noOfSalesField = value;
            }
        }
        
        /// <remarks/>
        public string Phone {
            get {
                return this.phoneField;
            }
            set {
                this.phoneField = value;
            }
        }
        
        /// <remarks/>
        public string Reference {
            get {
                return this.referenceField;
            }
            set {
                this.referenceField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime RegisteredDate {
            get {
                return this.registeredDateField;
            }
            set {
                this.registeredDateField = value;
            }
        }
        
        /// <remarks/>
        public decimal TotalExpectedCommission {
            get {
                return this.totalExpectedCommissionField;
            }
            set {
                this.totalExpectedCommissionField = value;
            }
        }
        
        /// <remarks/>
        public decimal TotalGP {
            get {
                return this.totalGPField;
            }
            set {
                this.totalGPField = value;
            }
        }
        
        /// <remarks/>
        public decimal TotalInvoicesAmount {
            get {
                return this.totalInvoicesAmountField;
            }
            set {
                this.totalInvoicesAmountField = value;
            }
        }
        
        /// <remarks/>
        public string TotalInvoicesOutstanding {
            get {
                return this.totalInvoicesOutstandingField;
            }
            set {
                this.totalInvoicesOutstandingField = value;
            }
        }
        
        /// <remarks/>
        public int TotalInvoicesPaid {
            get {
                return this.totalInvoicesPaidField;
            }
            set {
                this.totalInvoicesPaidField = value;
            }
        }
        
        /// <remarks/>
        public decimal TotalReceivedCommission {
            get {
                return this.totalReceivedCommissionField;
            }
            set {
                this.totalReceivedCommissionField = value;
            }
        }
        
        /// <remarks/>
        public int TypeID {
            get {
                return this.typeIDField;
            }
            set {
                this.typeIDField = value;
            }
        }
        
        /// <remarks/>
        public Address Address {
            get {
                return this.addressField;
            }
            set {
                this.addressField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class SaleOrderDetail {
        
        private System.DateTime createdDateField;
        
        private string noteField;
        
        private int ownerIDField;
        
        private int ownerTypeIDField;
        
        private int typeIDField;
        
        private ReferenceData statusField;
        
        private Product productField;
        
        /// <remarks/>
        public System.DateTime CreatedDate {
            get {
                return this.createdDateField;
            }
            set {
                this.createdDateField = value;
            }
        }
        
        /// <remarks/>
        public string Note {
            get {
                return this.noteField;
            }
            set {
                this.noteField = value;
            }
        }
        
        /// <remarks/>
        public int OwnerID {
            get {
                return this.ownerIDField;
            }
            set {
                this.ownerIDField = value;
            }
        }
        
        /// <remarks/>
        public int OwnerTypeID {
            get {
                return this.ownerTypeIDField;
            }
            set {
                this.ownerTypeIDField = value;
            }
        }
        
        /// <remarks/>
        public int TypeID {
            get {
                return this.typeIDField;
            }
            set {
                this.typeIDField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public Product Product {
            get {
                return this.productField;
            }
            set {
                this.productField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class Connection {
        
        private string agreementReferenceField;
        
        private string alternateAgreementReferenceField;
        
        private string commentField;
        
        private System.DateTime connectionDateField;
        
        private System.DateTime connectionRenewalDateField;
        
        private int objectIDField;
        
        private string phoneNumberField;
        
        private SaleOrderDetail handSetField;
        
        private SaleOrderDetail tarrifField;
        
        private ReferenceData serviceProviderField;
        
        private ReferenceData modelTypeField;
        
        private ReferenceData statusField;
        
        /// <remarks/>
        public string AgreementReference {
            get {
                return this.agreementReferenceField;
            }
            set {
                this.agreementReferenceField = value;
            }
        }
        
        /// <remarks/>
        public string AlternateAgreementReference {
            get {
                return this.alternateAgreementReferenceField;
            }
            set {
                this.alternateAgreementReferenceField = value;
            }
        }
        
        /// <remarks/>
        public string Comment {
            get {
                return this.commentField;
            }
            set {
                this.commentField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime ConnectionDate {
            get {
                return this.connectionDateField;
            }
            set {
                this.connectionDateField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime ConnectionRenewalDate {
            get {
                return this.connectionRenewalDateField;
            }
            set {
                this.connectionRenewalDateField = value;
            }
        }
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public string PhoneNumber {
            get {
                return this.phoneNumberField;
            }
            set {
                this.phoneNumberField = value;
            }
        }
        
        /// <remarks/>
        public SaleOrderDetail HandSet {
            get {
                return this.handSetField;
            }
            set {
                this.handSetField = value;
            }
        }
        
        /// <remarks/>
        public SaleOrderDetail Tarrif {
            get {
                return this.tarrifField;
            }
            set {
                this.tarrifField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData ServiceProvider {
            get {
                return this.serviceProviderField;
            }
            set {
                this.serviceProviderField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData ModelType {
            get {
                return this.modelTypeField;
            }
            set {
                this.modelTypeField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class Campaign {
        
        private string campaignCodeField;
        
        private string nameField;
        
        private int objectIDField;
        
        private ReferenceData statusField;
        
        private ReferenceData channelField;
        
        private ReferenceData groupField;
        
        private ReferenceData categoryField;
        
        /// <remarks/>
        public string CampaignCode {
            get {
                return this.campaignCodeField;
            }
            set {
                this.campaignCodeField = value;
            }
        }
        
        /// <remarks/>
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData Channel {
            get {
                return this.channelField;
            }
            set {
                this.channelField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData Group {
            get {
                return this.groupField;
            }
            set {
                this.groupField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData Category {
            get {
                return this.categoryField;
            }
            set {
                this.categoryField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class Invoice {
        
        private decimal invoiceAmountField;
        
        private System.DateTime invoiceDateField;
        
        private string invoiceReferenceField;
        
        private decimal invoiceTotalField;
        
        private int objectIDField;
        
        private decimal paidAmountField;
        
        private ReferenceData modelTypeField;
        
        /// <remarks/>
        public decimal InvoiceAmount {
            get {
                return this.invoiceAmountField;
            }
            set {
                this.invoiceAmountField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime InvoiceDate {
            get {
                return this.invoiceDateField;
            }
            set {
                this.invoiceDateField = value;
            }
        }
        
        /// <remarks/>
        public string InvoiceReference {
            get {
                return this.invoiceReferenceField;
            }
            set {
                this.invoiceReferenceField = value;
            }
        }
        
        /// <remarks/>
        public decimal InvoiceTotal {
            get {
                return this.invoiceTotalField;
            }
            set {
                this.invoiceTotalField = value;
            }
        }
        
        /// <remarks/>
        public int ObjectID {
            get {
                return this.objectIDField;
            }
            set {
                this.objectIDField = value;
            }
        }
        
        /// <remarks/>
        public decimal PaidAmount {
            get {
                return this.paidAmountField;
            }
            set {
                this.paidAmountField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData ModelType {
            get {
                return this.modelTypeField;
            }
            set {
                this.modelTypeField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class BusinessObjectOutOfCustomerSalesHistory {
        
        private CustomerSalesHistory[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public CustomerSalesHistory[] BusinessObjectList {
            get {
                return this.businessObjectListField;
            }
            set {
                this.businessObjectListField = value;
            }
        }
        
        /// <remarks/>
        public bool IsError {
            get {
                return this.isErrorField;
            }
            set {
                this.isErrorField = value;
            }
        }
        
        /// <remarks/>
        public string ErrorMessage {
            get {
                return this.errorMessageField;
            }
            set {
                this.errorMessageField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class BusinessObjectOutOfCustomerHistorySummary {
        
        private CustomerHistorySummary[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public CustomerHistorySummary[] BusinessObjectList {
            get {
                return this.businessObjectListField;
            }
            set {
                this.businessObjectListField = value;
            }
        }
        
        /// <remarks/>
        public bool IsError {
            get {
                return this.isErrorField;
            }
            set {
                this.isErrorField = value;
            }
        }
        
        /// <remarks/>
        public string ErrorMessage {
            get {
                return this.errorMessageField;
            }
            set {
                this.errorMessageField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class BusinessObjectOutOfSaleOrderDetail {
        
        private SaleOrderDetail[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public SaleOrderDetail[] BusinessObjectList {
            get {
                return this.businessObjectListField;
            }
            set {
                this.businessObjectListField = value;
            }
        }
        
        /// <remarks/>
        public bool IsError {
            get {
                return this.isErrorField;
            }
            set {
                this.isErrorField = value;
            }
        }
        
        /// <remarks/>
        public string ErrorMessage {
            get {
                return this.errorMessageField;
            }
            set {
                this.errorMessageField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class BusinessObjectOutOfConnection {
        
        private Connection[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public Connection[] BusinessObjectList {
            get {
                return this.businessObjectListField;
            }
            set {
                this.businessObjectListField = value;
            }
        }
        
        /// <remarks/>
        public bool IsError {
            get {
                return this.isErrorField;
            }
            set {
                this.isErrorField = value;
            }
        }
        
        /// <remarks/>
        public string ErrorMessage {
            get {
                return this.errorMessageField;
            }
            set {
                this.errorMessageField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class BusinessObjectOutOfCampaign {
        
        private Campaign[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public Campaign[] BusinessObjectList {
            get {
                return this.businessObjectListField;
            }
            set {
                this.businessObjectListField = value;
            }
        }
        
        /// <remarks/>
        public bool IsError {
            get {
                return this.isErrorField;
            }
            set {
                this.isErrorField = value;
            }
        }
        
        /// <remarks/>
        public string ErrorMessage {
            get {
                return this.errorMessageField;
            }
            set {
                this.errorMessageField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class BusinessObjectOutOfInvoice {
        
        private Invoice[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public Invoice[] BusinessObjectList {
            get {
                return this.businessObjectListField;
            }
            set {
                this.businessObjectListField = value;
            }
        }
        
        /// <remarks/>
        public bool IsError {
            get {
                return this.isErrorField;
            }
            set {
                this.isErrorField = value;
            }
        }
        
        /// <remarks/>
        public string ErrorMessage {
            get {
                return this.errorMessageField;
            }
            set {
                this.errorMessageField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class BusinessObjectOutOfArrayOfByte {
        
        private byte[][] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public byte[][] BusinessObjectList {
            get {
                return this.businessObjectListField;
            }
            set {
                this.businessObjectListField = value;
            }
        }
        
        /// <remarks/>
        public bool IsError {
            get {
                return this.isErrorField;
            }
            set {
                this.isErrorField = value;
            }
        }
        
        /// <remarks/>
        public string ErrorMessage {
            get {
                return this.errorMessageField;
            }
            set {
                this.errorMessageField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class Product {
        
        private string assessmentCodeField;
        
        private string makeField;
        
        private string modelField;
        
        private string productCodeField;
        
        private string productNameField;
        
        private int qtyAvailableForSaleField;
        
        private decimal sellingPriceField;
        
        /// <remarks/>
        public string AssessmentCode {
            get {
                return this.assessmentCodeField;
            }
            set {
                this.assessmentCodeField = value;
            }
        }
        
        /// <remarks/>
        public string Make {
            get {
                return this.makeField;
            }
            set {
                this.makeField = value;
            }
        }
        
        /// <remarks/>
        public string Model {
            get {
                return this.modelField;
            }
            set {
                this.modelField = value;
            }
        }
        
        /// <remarks/>
        public string ProductCode {
            get {
                return this.productCodeField;
            }
            set {
                this.productCodeField = value;
            }
        }
        
        /// <remarks/>
        public string ProductName {
            get {
                return this.productNameField;
            }
            set {
                this.productNameField = value;
            }
        }
        
        /// <remarks/>
        public int QtyAvailableForSale {
            get {
                return this.qtyAvailableForSaleField;
            }
            set {
                this.qtyAvailableForSaleField = value;
            }
        }
        
        /// <remarks/>
        public decimal SellingPrice {
            get {
                return this.sellingPriceField;
            }
            set {
                this.sellingPriceField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class Address {
        
        private string addressLine1Field;
        
        private string addressLine2Field;
        
        private string addressLine3Field;
        
        private string addressLine4Field;
        
        private string addressLine5Field;
        
        private string cityField;
        
        private string houseNameField;
        
        private string postCodeField;
        
        private string stateField;
        
        private ReferenceData countryField;
        
        /// <remarks/>
        public string AddressLine1 {
            get {
                return this.addressLine1Field;
            }
            set {
                this.addressLine1Field = value;
            }
        }
        
        /// <remarks/>
        public string AddressLine2 {
            get {
                return this.addressLine2Field;
            }
            set {
                this.addressLine2Field = value;
            }
        }
        
        /// <remarks/>
        public string AddressLine3 {
            get {
                return this.addressLine3Field;
            }
            set {
                this.addressLine3Field = value;
            }
        }
        
        /// <remarks/>
        public string AddressLine4 {
            get {
                return this.addressLine4Field;
            }
            set {
                this.addressLine4Field = value;
            }
        }
        
        /// <remarks/>
        public string AddressLine5 {
            get {
                return this.addressLine5Field;
            }
            set {
                this.addressLine5Field = value;
            }
        }
        
        /// <remarks/>
        public string City {
            get {
                return this.cityField;
            }
            set {
                this.cityField = value;
            }
        }
        
        /// <remarks/>
        public string HouseName {
            get {
                return this.houseNameField;
            }
            set {
                this.houseNameField = value;
            }
        }
        
        /// <remarks/>
        public string PostCode {
            get {
                return this.postCodeField;
            }
            set {
                this.postCodeField = value;
            }
        }
        
        /// <remarks/>
        public string State {
            get {
                return this.stateField;
            }
            set {
                this.stateField = value;
            }
        }
        
        /// <remarks/>
        public ReferenceData Country {
            get {
                return this.countryField;
            }
            set {
                this.countryField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsCustomerAPI")]
    public partial class ReferenceData {
        
        private int iDField;
        
        private string nameField;
        
        /// <remarks/>
        public int ID {
            get {
                return this.iDField;
            }
            set {
                this.iDField = value;
            }
        }
        
        /// <remarks/>
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
    }
}
