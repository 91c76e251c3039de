// Client proxy of the wsNetworkIntegration web service, in the style that wsdl.exe generates:
// the service class with the web methods the client calls, and the data types they carry.
#pragma warning disable 1591

namespace Calritro.View.Common.wsNetworkIntegration {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="NetworkServiceSoap", Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class NetworkService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public NetworkService() {
            this.Url = "http://localhost/calritroservices/wsNetworkIntegration.asmx";
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsNetworkIntegration/FetchAvailableSOCsForUpgrade", RequestNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", ResponseNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfAvailableSOCs FetchAvailableSOCsForUpgrade(int pNetworkID, AvailableSOCs pAvailableSOCs, Authentication pAuthentication, Authentication pNetworkAuthentication) {
            object[] results = this.Invoke("FetchAvailableSOCsForUpgrade", new object[] {
                        pNetworkID,
                        pAvailableSOCs,
                        pAuthentication,
                        pNetworkAuthentication});
            return ((BusinessObjectOutOfAvailableSOCs)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsNetworkIntegration/FetchSharerInfo", RequestNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", ResponseNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfSharerInfo FetchSharerInfo(int pNetworkID, SharerInfo pSharerInfo, Authentication pAuthentication, Authentication pNetworkAuthentication) {
            object[] results = this.Invoke("FetchSharerInfo", new object[] {
                        pNetworkID,
                        pSharerInfo,
                        pAuthentication,
                        pNetworkAuthentication});
            return ((BusinessObjectOutOfSharerInfo)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsNetworkIntegration/GetAvailablePlans", RequestNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", ResponseNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfPricePlan GetAvailablePlans(int pNetworkID, ContractInfo pContractInfo, Authentication pAuthentication, Authentication pNetworkAuthentication) {
            object[] results = this.Invoke("GetAvailablePlans", new object[] {
                        pNetworkID,
                        pContractInfo,
                        pAuthentication,
                        pNetworkAuthentication});
            return ((BusinessObjectOutOfPricePlan)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsNetworkIntegration/GetAvailableServices", RequestNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", ResponseNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfServiceOption GetAvailableServices(int pNetworkID, PricePlan pPricePlan, ContractInfo pContractInfo, Authentication pAuthentication, Authentication pNetworkAuthentication) {
            object[] results = this.Invoke("GetAvailableServices", new object[] {
                        pNetworkID,
                        pPricePlan,
                        pContractInfo,
                        pAuthentication,
                        pNetworkAuthentication});
            return ((BusinessObjectOutOfServiceOption)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsNetworkIntegration/GetUpgradePrice", RequestNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", ResponseNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfUpgradeInfo GetUpgradePrice(int pNetworkID, UpgradeInfo pUpgradeInfo, Authentication pAuthentication, Authentication pNetworkAuthentication) {
            object[] results = this.Invoke("GetUpgradePrice", new object[] {
                        pNetworkID,
                        pUpgradeInfo,
                        pAuthentication,
                        pNetworkAuthentication});
            return ((BusinessObjectOutOfUpgradeInfo)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsNetworkIntegration/ProcessEUFees", RequestNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", ResponseNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfEUFees ProcessEUFees(int pNetworkID, EUFees pEUFees, Authentication pAuthentication, Authentication pNetworkAuthentication) {
            object[] results = this.Invoke("ProcessEUFees", new object[] {
                        pNetworkID,
                        pEUFees,
                        pAuthentication,
                        pNetworkAuthentication});
            return ((BusinessObjectOutOfEUFees)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsNetworkIntegration/QueryStatus", RequestNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", ResponseNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfContractInfo QueryStatus(int pNetworkID, string pVendorTransactionID, Authentication pAuthentication, Authentication pNetworkAuthentication) {
            object[] results = this.Invoke("QueryStatus", new object[] {
                        pNetworkID,
                        pVendorTransactionID,
                        pAuthentication,
                        pNetworkAuthentication});
            return ((BusinessObjectOutOfContractInfo)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsNetworkIntegration/QueryUpgradeStatus", RequestNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", ResponseNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfUpgradeInfo QueryUpgradeStatus(int pNetworkID, string pVendorTransactionID, Authentication pAuthentication, Authentication pNetworkAuthentication) {
            object[] results = this.Invoke("QueryUpgradeStatus", new object[] {
                        pNetworkID,
                        pVendorTransactionID,
                        pAuthentication,
                        pNetworkAuthentication});
            return ((BusinessObjectOutOfUpgradeInfo)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsNetworkIntegration/SetEquipment", RequestNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", ResponseNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfUpgradeInfo SetEquipment(int pNetworkID, Equipment pEquipment, Authentication pAuthentication, Authentication pNetworkAuthentication) {
            object[] results = this.Invoke("SetEquipment", new object[] {
                        pNetworkID,
                        pEquipment,
                        pAuthentication,
                        pNetworkAuthentication});
            return ((BusinessObjectOutOfUpgradeInfo)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsNetworkIntegration/ValidatePortinDetails", RequestNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", ResponseNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfStatus ValidatePortinDetails(int pNetworkID, PortingInfo[] pPortingInfoList, Authentication pAuthentication, Authentication pNetworkAuthentication) {
            object[] results = this.Invoke("ValidatePortinDetails", new object[] {
                        pNetworkID,
                        pPortingInfoList,
                        pAuthentication,
                        pNetworkAuthentication});
            return ((BusinessObjectOutOfStatus)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/calritroservices/wsNetworkIntegration/VetConsumer", RequestNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", ResponseNamespace="http://tempuri.org/calritroservices/wsNetworkIntegration", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public BusinessObjectOutOfContractInfo VetConsumer(int pNetworkID, ContractInfo pContractInfo, Authentication pAuthentication, Authentication pNetworkAuthentication) {
            object[] results = this.Invoke("VetConsumer", new object[] {
                        pNetworkID,
                        pContractInfo,
                        pAuthentication,
                        pNetworkAuthentication});
            return ((BusinessObjectOutOfContractInfo)(results[0]));
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class Address {
        
        private string addressKeyField;
        
        private string addressLine1Field;
        
        private string addressLine2Field;
        
        private string addressLine3Field;
        
        private string addressLine4Field;
        
        private string addressLine5Field;
        
        private string cityField;
        
        private System.DateTime dateSinceField;
        
        private bool dateSinceSpecifiedField;
        
        private string houseNameField;
        
        private string postCodeField;
        
        private string stateField;
        
        private bool statusSpecifiedField;
        
        private ResidentialStatusType statusField;
        
        private int countryField;
        
        /// <remarks/>
        public string AddressKey {
            get {
                return this.addressKeyField;
            }
            set {
                this.addressKeyField = value;
            }
        }
        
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
        public System.DateTime DateSince {
            get {
                return this.dateSinceField;
            }
            set {
                this.dateSinceField = value;
            }
        }
        
        /// <remarks/>
        public bool DateSinceSpecified {
            get {
                return this.dateSinceSpecifiedField;
            }
            set {
                this.dateSinceSpecifiedField = value;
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
        public bool StatusSpecified {
            get {
                return this.statusSpecifiedField;
            }
            set {
                this.statusSpecifiedField = value;
            }
        }
        
        /// <remarks/>
        public ResidentialStatusType Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public int Country {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class AvailableSOCs {
        
        private string applicationNumberField;
        
        private string existingCTNField;
        
        private string pricePlanField;
        
        private string transactionIDField;
        
        /// <remarks/>
        public string ApplicationNumber {
            get {
                return this.applicationNumberField;
            }
            set {
                this.applicationNumberField = value;
            }
        }
        
        /// <remarks/>
        public string ExistingCTN {
            get {
                return this.existingCTNField;
            }
            set {
                this.existingCTNField = value;
            }
        }
        
        /// <remarks/>
        public string PricePlan {
            get {
                return this.pricePlanField;
            }
            set {
                this.pricePlanField = value;
            }
        }
        
        /// <remarks/>
        public string TransactionID {
            get {
                return this.transactionIDField;
            }
            set {
                this.transactionIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class BankAccount {
        
        private string accountHolderField;
        
        private string accountNumberField;
        
        private string branchIdentifierField;
        
        private string sortCodeField;
        
        private System.DateTime accountSinceField;
        
        /// <remarks/>
        public string AccountHolder {
            get {
                return this.accountHolderField;
            }
            set {
                this.accountHolderField = value;
            }
        }
        
        /// <remarks/>
        public string AccountNumber {
            get {
                return this.accountNumberField;
            }
            set {
                this.accountNumberField = value;
            }
        }
        
        /// <remarks/>
        public string BranchIdentifier {
            get {
                return this.branchIdentifierField;
            }
            set {
                this.branchIdentifierField = value;
            }
        }
        
        /// <remarks/>
        public string SortCode {
            get {
                return this.sortCodeField;
            }
            set {
                this.sortCodeField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime AccountSince {
            get {
                return this.accountSinceField;
            }
            set {
                this.accountSinceField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class ContractInfo : TransactionInfo {
        
        private bool applyMRCThresholdField;
        
        private string branchCodeField;
        
        private string connectionPhoneNoField;
        
        private ConnectionType connectionTypeField;
        
        private CreditCheck creditCheckField;
        
        private int currentStackIdField;
        
        private string dealerContactNameField;
        
        private string existingMobileField;
        
        private HandsetOption handsetOptionField;
        
        private string migrationCTNField;
        
        private string upgradeEligibilityStatusField;
        
        private string bExistingCustomerField;
        
        private string bSharerConnectionField;
        
        private int mPreviousNetworkIDField;
        
        private Customer applicantField;
        
        private Address currentAddressField;
        
        private StatusMessage messageField;
        
        private Address[] previousAddressesField;
        
        private Payment paymentInformationField;
        
        private ConnectionInfo[] connectionInfoField;
        
        private CustomerType consumerTypeField;
        
        private int connectionsRequestedField;
        
        private bool optOutField;
        
        private decimal maxMRCThresholdField;
        
        /// <remarks/>
        public bool ApplyMRCThreshold {
            get {
                return this.applyMRCThresholdField;
            }
            set {
                this.applyMRCThresholdField = value;
            }
        }
        
        /// <remarks/>
        public string BranchCode {
            get {
                return this.branchCodeField;
            }
            set {
                this.branchCodeField = value;
            }
        }
        
        /// <remarks/>
        public string ConnectionPhoneNo {
            get {
                return this.connectionPhoneNoField;
            }
            set {
                this.connectionPhoneNoField = value;
            }
        }
        
        /// <remarks/>
        public ConnectionType ConnectionType {
            get {
                return this.connectionTypeField;
            }
            set {
                this.connectionTypeField = value;
            }
        }
        
        /// <remarks/>
        public CreditCheck CreditCheck {
            get {
                return this.creditCheckField;
            }
            set {
                this.creditCheckField = value;
            }
        }
        
        /// <remarks/>
        public int CurrentStackId {
            get {
                return this.currentStackIdField;
            }
            set {
                this.currentStackIdField = value;
            }
        }
        
        /// <remarks/>
        public string DealerContactName {
            get {
                return this.dealerContactNameField;
            }
            set {
                this.dealerContactNameField = value;
            }
        }
        
        /// <remarks/>
        public string ExistingMobile {
            get {
                return this.existingMobileField;
            }
            set {
                this.existingMobileField = value;
            }
        }
        
        /// <remarks/>
        public HandsetOption HandsetOption {
            get {
                return this.handsetOptionField;
            }
            set {
                this.handsetOptionField = value;
            }
        }
        
        /// <remarks/>
        public string MigrationCTN {
            get {
                return this.migrationCTNField;
            }
            set {
                this.migrationCTNField = value;
            }
        }
        
        /// <remarks/>
        public string UpgradeEligibilityStatus {
            get {
                return this.upgradeEligibilityStatusField;
            }
            set {
                this.upgradeEligibilityStatusField = value;
            }
        }
        
        /// <remarks/>
        public string bExistingCustomer {
            get {
                return this.bExistingCustomerField;
            }
            set {
                this.bExistingCustomerField = value;
            }
        }
        
        /// <remarks/>
        public string bSharerConnection {
            get {
                return this.bSharerConnectionField;
            }
            set {
                this.bSharerConnectionField = value;
            }
        }
        
        /// <remarks/>
        public int mPreviousNetworkID {
            get {
                return this.mPreviousNetworkIDField;
            }
            set {
                this.mPreviousNetworkIDField = value;
            }
        }
        
        /// <remarks/>
        public Customer Applicant {
            get {
                return this.applicantField;
            }
            set {
                this.applicantField = value;
            }
        }
        
        /// <remarks/>
        public Address CurrentAddress {
            get {
                return this.currentAddressField;
            }
            set {
                this.currentAddressField = value;
            }
        }
        
        /// <remarks/>
        public StatusMessage Message {
            get {
                return this.messageField;
            }
            set {
                this.messageField = value;
            }
        }
        
        /// <remarks/>
        public Address[] PreviousAddresses {
            get {
                return this.previousAddressesField;
            }
            set {
                this.previousAddressesField = value;
            }
        }
        
        /// <remarks/>
        public Payment paymentInformation {
            get {
                return this.paymentInformationField;
            }
            set {
                this.paymentInformationField = value;
            }
        }
        
        /// <remarks/>
        public ConnectionInfo[] ConnectionInfo {
            get {
                return this.connectionInfoField;
            }
            set {
                this.connectionInfoField = value;
            }
        }
        
        /// <remarks/>
        public CustomerType ConsumerType {
            get {
                return this.consumerTypeField;
            }
            set {
                this.consumerTypeField = value;
            }
        }
        
        /// <remarks/>
        public int ConnectionsRequested {
            get {
                return this.connectionsRequestedField;
            }
            set {
                this.connectionsRequestedField = value;
            }
        }
        
        /// <remarks/>
        public bool OptOut {
            get {
                return this.optOutField;
            }
            set {
                this.optOutField = value;
            }
        }
        
        /// <remarks/>
        public decimal MaxMRCThreshold {
            get {
                return this.maxMRCThresholdField;
            }
            set {
                this.maxMRCThresholdField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class Connection {
        
        private string phoneNumberField;
        
        /// <remarks/>
        public string PhoneNumber {
            get {
                return this.phoneNumberField;
            }
            set {
                this.phoneNumberField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class ConnectionInfo {
        
        private string mSISDNField;
        
        /// <remarks/>
        public string MSISDN {
            get {
                return this.mSISDNField;
            }
            set {
                this.mSISDNField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class CreditCheck {
        
        private string checkStatusField;
        
        private string creditClassField;
        
        private decimal depositAmountField;
        
        private string creditReferenceField;
        
        private string depositReferenceField;
        
        private string reasonField;
        
        /// <remarks/>
        public string CheckStatus {
            get {
                return this.checkStatusField;
            }
            set {
                this.checkStatusField = value;
            }
        }
        
        /// <remarks/>
        public string CreditClass {
            get {
                return this.creditClassField;
            }
            set {
                this.creditClassField = value;
            }
        }
        
        /// <remarks/>
        public decimal DepositAmount {
            get {
                return this.depositAmountField;
            }
            set {
                this.depositAmountField = value;
            }
        }
        
        /// <remarks/>
        public string CreditReference {
            get {
                return this.creditReferenceField;
            }
            set {
                this.creditReferenceField = value;
            }
        }
        
        /// <remarks/>
        public string DepositReference {
            get {
                return this.depositReferenceField;
            }
            set {
                this.depositReferenceField = value;
            }
        }
        
        /// <remarks/>
        public string Reason {
            get {
                return this.reasonField;
            }
            set {
                this.reasonField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class Customer {
        
        private BankAccount bankAccountField;
        
        private string companyField;
        
        private string companyVATNoField;
        
        private Connection[] connectionsField;
        
        private string contactEmailField;
        
        private string contactTextField;
        
        private string contactUsageInfomationField;
        
        private System.DateTime currentEmploymentDateSinceField;
        
        private bool dOBSpecifiedField;
        
        private string emailField;
        
        private int employeeCountIDField;
        
        private string firstNameField;
        
        private Gender genderField;
        
        private bool isCreditCardHolderField;
        
        private bool isNetworkExistsField;
        
        private string lastNameField;
        
        private string middleNameField;
        
        private string occupationField;
        
        private string phoneField;
        
        private string titleNameField;
        
        private TradingAsType tradingAsTypeField;
        
        private CustomerProof[] proofsField;
        
        private EmploymentStatusType statusField;
        
        private Contact[] contactsField;
        
        private System.DateTime dOBField;
        
        private TitleType titleField;
        
        /// <remarks/>
        public BankAccount BankAccount {
            get {
                return this.bankAccountField;
            }
            set {
                this.bankAccountField = value;
            }
        }
        
        /// <remarks/>
        public string Company {
            get {
                return this.companyField;
            }
            set {
                this.companyField = value;
            }
        }
        
        /// <remarks/>
        public string CompanyVATNo {
            get {
                return this.companyVATNoField;
            }
            set {
                this.companyVATNoField = value;
            }
        }
        
        /// <remarks/>
        public Connection[] Connections {
            get {
                return this.connectionsField;
            }
            set {
                this.connectionsField = value;
            }
        }
        
        /// <remarks/>
        public string ContactEmail {
            get {
                return this.contactEmailField;
            }
            set {
                this.contactEmailField = value;
            }
        }
        
        /// <remarks/>
        public string ContactText {
            get {
                return this.contactTextField;
            }
            set {
                this.contactTextField = value;
            }
        }
        
        /// <remarks/>
        public string ContactUsageInfomation {
            get {
                return this.contactUsageInfomationField;
            }
            set {
                this.contactUsageInfomationField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime CurrentEmploymentDateSince {
            get {
                return this.currentEmploymentDateSinceField;
            }
            set {
                this.currentEmploymentDateSinceField = value;
            }
        }
        
        /// <remarks/>
        public bool DOBSpecified {
            get {
                return this.dOBSpecifiedField;
            }
            set {
                this.dOBSpecifiedField = value;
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
        public int EmployeeCountID {
            get {
                return this.employeeCountIDField;
            }
            set {
                this.employeeCountIDField = value;
            }
        }
        
        /// <remarks/>
        public string FirstName {
            get {
                return this.firstNameField;
            }
            set {
                this.firstNameField = value;
            }
        }
        
        /// <remarks/>
        public Gender Gender {
            get {
                return this.genderField;
            }
            set {
                this.genderField = value;
            }
        }
        
        /// <remarks/>
        public bool IsCreditCardHolder {
            get {
                return this.isCreditCardHolderField;
            }
            set {
                this.isCreditCardHolderField = value;
            }
        }
        
        /// <remarks/>
        public bool IsNetworkExists {
            get {
                return this.isNetworkExistsField;
            }
            set {
                this.isNetworkExistsField = value;
            }
        }
        
        /// <remarks/>
        public string LastName {
            get {
                return this.lastNameField;
            }
            set {
                this.lastNameField = value;
            }
        }
        
        /// <remarks/>
        public string MiddleName {
            get {
                return this.middleNameField;
            }
            set {
                this.middleNameField = value;
            }
        }
        
        /// <remarks/>
        public string Occupation {
            get {
                return this.occupationField;
            }
            set {
                this.occupationField = value;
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
        public string TitleName {
            get {
                return this.titleNameField;
            }
            set {
                this.titleNameField = value;
            }
        }
        
        /// <remarks/>
        public TradingAsType TradingAsType {
            get {
                return this.tradingAsTypeField;
            }
            set {
                this.tradingAsTypeField = value;
            }
        }
        
        /// <remarks/>
        public CustomerProof[] Proofs {
            get {
                return this.proofsField;
            }
            set {
                this.proofsField = value;
            }
        }
        
        /// <remarks/>
        public EmploymentStatusType Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public Contact[] Contacts {
            get {
                return this.contactsField;
            }
            set {
                this.contactsField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime DOB {
            get {
                return this.dOBField;
            }
            set {
                this.dOBField = value;
            }
        }
        
        /// <remarks/>
        public TitleType Title {
            get {
                return this.titleField;
            }
            set {
                this.titleField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class CustomerProof {
        
        private System.DateTime lastUpdatedDateField;
        
        private string proofCategoryField;
        
        private string proofDescriptionField;
        
        private int proofIDField;
        
        private CustomerProofDetail[] proofDetailsField;
        
        private string proofTypeField;
        
        /// <remarks/>
        public System.DateTime LastUpdatedDate {
            get {
                return this.lastUpdatedDateField;
            }
            set {
                this.lastUpdatedDateField = value;
            }
        }
        
        /// <remarks/>
        public string ProofCategory {
            get {
                return this.proofCategoryField;
            }
            set {
                this.proofCategoryField = value;
            }
        }
        
        /// <remarks/>
        public string ProofDescription {
            get {
                return this.proofDescriptionField;
            }
            set {
                this.proofDescriptionField = value;
            }
        }
        
        /// <remarks/>
        public int ProofID {
            get {
                return this.proofIDField;
            }
            set {
                this.proofIDField = value;
            }
        }
        
        /// <remarks/>
        public CustomerProofDetail[] ProofDetails {
            get {
                return this.proofDetailsField;
            }
            set {
                this.proofDetailsField = value;
            }
        }
        
        /// <remarks/>
        public string ProofType {
            get {
                return this.proofTypeField;
            }
            set {
                this.proofTypeField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class CustomerProofDetail {
        
        private string proofDataField;
        
        private int proofDetailTypeIDField;
        
        /// <remarks/>
        public string ProofData {
            get {
                return this.proofDataField;
            }
            set {
                this.proofDataField = value;
            }
        }
        
        /// <remarks/>
        public int ProofDetailTypeID {
            get {
                return this.proofDetailTypeIDField;
            }
            set {
                this.proofDetailTypeIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class Equipment {
        
        private string iMEIField;
        
        private string sIMSerialField;
        
        private string transactionIDField;
        
        /// <remarks/>
        public string IMEI {
            get {
                return this.iMEIField;
            }
            set {
                this.iMEIField = value;
            }
        }
        
        /// <remarks/>
        public string SIMSerial {
            get {
                return this.sIMSerialField;
            }
            set {
                this.sIMSerialField = value;
            }
        }
        
        /// <remarks/>
        public string TransactionID {
            get {
                return this.transactionIDField;
            }
            set {
                this.transactionIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class Offer {
        
        private string currentPricePlanCodeField;
        
        private decimal earlyUpgradeFeeField;
        
        private decimal fOCAmountField;
        
        private bool isFreeOfChargeField;
        
        private bool isHandSetAllowedField;
        
        private string offerDescriptionField;
        
        private decimal offerValueField;
        
        private PricePlan pricePlanField;
        
        private string upgradePremiumField;
        
        private int offerIDField;
        
        /// <remarks/>
        public string CurrentPricePlanCode {
            get {
                return this.currentPricePlanCodeField;
            }
            set {
                this.currentPricePlanCodeField = value;
            }
        }
        
        /// <remarks/>
        public decimal EarlyUpgradeFee {
            get {
                return this.earlyUpgradeFeeField;
            }
            set {
                this.earlyUpgradeFeeField = value;
            }
        }
        
        /// <remarks/>
        public decimal FOCAmount {
            get {
                return this.fOCAmountField;
            }
            set {
                this.fOCAmountField = value;
            }
        }
        
        /// <remarks/>
        public bool IsFreeOfCharge {
            get {
                return this.isFreeOfChargeField;
            }
            set {
                this.isFreeOfChargeField = value;
            }
        }
        
        /// <remarks/>
        public bool IsHandSetAllowed {
            get {
                return this.isHandSetAllowedField;
            }
            set {
                this.isHandSetAllowedField = value;
            }
        }
        
        /// <remarks/>
        public string OfferDescription {
            get {
                return this.offerDescriptionField;
            }
            set {
                this.offerDescriptionField = value;
            }
        }
        
        /// <remarks/>
        public decimal OfferValue {
            get {
                return this.offerValueField;
            }
            set {
                this.offerValueField = value;
            }
        }
        
        /// <remarks/>
        public PricePlan PricePlan {
            get {
                return this.pricePlanField;
            }
            set {
                this.pricePlanField = value;
            }
        }
        
        /// <remarks/>
        public string UpgradePremium {
            get {
                return this.upgradePremiumField;
            }
            set {
                this.upgradePremiumField = value;
            }
        }
        
        /// <remarks/>
        public int OfferID {
            get {
                return this.offerIDField;
            }
            set {
                this.offerIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class Payment {
        
        private PaymentMethod paymentMethodField;
        
        private BankAccount bankAccountField;
        
        /// <remarks/>
        public PaymentMethod PaymentMethod {
            get {
                return this.paymentMethodField;
            }
            set {
                this.paymentMethodField = value;
            }
        }
        
        /// <remarks/>
        public BankAccount BankAccount {
            get {
                return this.bankAccountField;
            }
            set {
                this.bankAccountField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class PortingInfo {
        
        private string mSISDNField;
        
        private string pACNumberField;
        
        private System.DateTime portingDateField;
        
        private string externalTransactionIDField;
        
        /// <remarks/>
        public string MSISDN {
            get {
                return this.mSISDNField;
            }
            set {
                this.mSISDNField = value;
            }
        }
        
        /// <remarks/>
        public string PACNumber {
            get {
                return this.pACNumberField;
            }
            set {
                this.pACNumberField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime PortingDate {
            get {
                return this.portingDateField;
            }
            set {
                this.portingDateField = value;
            }
        }
        
        /// <remarks/>
        public string ExternalTransactionID {
            get {
                return this.externalTransactionIDField;
            }
            set {
                this.externalTransactionIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class PricePlan {
        
        private decimal adminFeeField;
        
        private string codeField;
        
        private decimal connectionFeeField;
        
        private string corporateCustomerTariffField;
        
        private decimal depositAmountField;
        
        private string descriptionField;
        
        private string integSupplierProductCodeField;
        
        private bool isShareAbleField;
        
        private string minimumLineRentalField;
        
        private decimal onOffCostField;
        
        private string pricePlanCodeField;
        
        private decimal recurringCostField;
        
        private decimal rentalRentalChargeField;
        
        private string minimumDepositField;
        
        private int portningProductIDField;
        
        private bool isFreeOfChargeField;
        
        private string recurringPaymentTypeField;
        
        private string usagePaymentTypeField;
        
        /// <remarks/>
        public decimal AdminFee {
            get {
                return this.adminFeeField;
            }
            set {
                this.adminFeeField = value;
            }
        }
        
        /// <remarks/>
        public string Code {
            get {
                return this.codeField;
            }
            set {
                this.codeField = value;
            }
        }
        
        /// <remarks/>
        public decimal ConnectionFee {
            get {
                return this.connectionFeeField;
            }
            set {
                this.connectionFeeField = value;
            }
        }
        
        /// <remarks/>
        public string CorporateCustomerTariff {
            get {
                return this.corporateCustomerTariffField;
            }
            set {
                this.corporateCustomerTariffField = value;
            }
        }
        
        /// <remarks/>
        public decimal DepositAmount {
            get {
                return this.depositAmountField;
            }
            set {
                this.depositAmountField = value;
            }
        }
        
        /// <remarks/>
        public string Description {
            get {
                return this.descriptionField;
            }
            set {
                this.descriptionField = value;
            }
        }
        
        /// <remarks/>
        public string IntegSupplierProductCode {
            get {
                return this.integSupplierProductCodeField;
            }
            set {
                this.integSupplierProductCodeField = value;
            }
        }
        
        /// <remarks/>
        public bool IsShareAble {
            get {
                return this.isShareAbleField;
            }
            set {
                this.isShareAbleField = value;
            }
        }
        
        /// <remarks/>
        public string MinimumLineRental {
            get {
                return this.minimumLineRentalField;
            }
            set {
                this.minimumLineRentalField = value;
            }
        }
        
        /// <remarks/>
        public decimal OnOffCost {
            get {
                return this.onOffCostField;
            }
            set {
                this.onOffCostField = value;
            }
        }
        
        /// <remarks/>
        public string PricePlanCode {
            get {
                return this.pricePlanCodeField;
            }
            set {
                this.pricePlanCodeField = value;
            }
        }
        
        /// <remarks/>
        public decimal RecurringCost {
            get {
                return this.recurringCostField;
            }
            set {
                this.recurringCostField = value;
            }
        }
        
        /// <remarks/>
        public decimal RentalRentalCharge {
            get {
                return this.rentalRentalChargeField;
            }
            set {
                this.rentalRentalChargeField = value;
            }
        }
        
        /// <remarks/>
        public string minimumDeposit {
            get {
                return this.minimumDepositField;
            }
            set {
                this.minimumDepositField = value;
            }
        }
        
        /// <remarks/>
        public int portningProductID {
            get {
                return this.portningProductIDField;
            }
            set {
                this.portningProductIDField = value;
            }
        }
        
        /// <remarks/>
        public bool IsFreeOfCharge {
            get {
                return this.isFreeOfChargeField;
            }
            set {
                this.isFreeOfChargeField = value;
            }
        }
        
        /// <remarks/>
        public string RecurringPaymentType {
            get {
                return this.recurringPaymentTypeField;
            }
            set {
                this.recurringPaymentTypeField = value;
            }
        }
        
        /// <remarks/>
        public string UsagePaymentType {
            get {
                return this.usagePaymentTypeField;
            }
            set {
                this.usagePaymentTypeField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class ServiceOption {
        
        private string codeField;
        
        private decimal depositAmountField;
        
        private bool isChargeableBoosterField;
        
        private bool isFreeBoosterField;
        
        private bool isOptionalField;
        
        private bool isToBeEnabledField;
        
        private string nameField;
        
        private decimal onOffCostField;
        
        private decimal rateField;
        
        private string typeField;
        
        /// <remarks/>
        public string Code {
            get {
                return this.codeField;
            }
            set {
                this.codeField = value;
            }
        }
        
        /// <remarks/>
        public decimal DepositAmount {
            get {
                return this.depositAmountField;
            }
            set {
                this.depositAmountField = value;
            }
        }
        
        /// <remarks/>
        public bool IsChargeableBooster {
            get {
                return this.isChargeableBoosterField;
            }
            set {
                this.isChargeableBoosterField = value;
            }
        }
        
        /// <remarks/>
        public bool IsFreeBooster {
            get {
                return this.isFreeBoosterField;
            }
            set {
                this.isFreeBoosterField = value;
            }
        }
        
        /// <remarks/>
        public bool IsOptional {
            get {
                return this.isOptionalField;
            }
            set {
                this.isOptionalField = value;
            }
        }
        
        /// <remarks/>
        public bool IsToBeEnabled {
            get {
                return this.isToBeEnabledField;
            }
            set {
                this.isToBeEnabledField = value;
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
        public decimal OnOffCost {
            get {
                return this.onOffCostField;
            }
            set {
                this.onOffCostField = value;
            }
        }
        
        /// <remarks/>
        public decimal Rate {
            get {
                return this.rateField;
            }
            set {
                this.rateField = value;
            }
        }
        
        /// <remarks/>
        public string Type {
            get {
                return this.typeField;
            }
            set {
                this.typeField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class SharerInfo {
        
        private string applicationNumberField;
        
        private string contactNumberField;
        
        private bool isLeadSharerField;
        
        private ContactType requestContactTypeField;
        
        private string transactionIDField;
        
        /// <remarks/>
        public string ApplicationNumber {
            get {
                return this.applicationNumberField;
            }
            set {
                this.applicationNumberField = value;
            }
        }
        
        /// <remarks/>
        public string ContactNumber {
            get {
                return this.contactNumberField;
            }
            set {
                this.contactNumberField = value;
            }
        }
        
        /// <remarks/>
        public bool IsLeadSharer {
            get {
                return this.isLeadSharerField;
            }
            set {
                this.isLeadSharerField = value;
            }
        }
        
        /// <remarks/>
        public ContactType RequestContactType {
            get {
                return this.requestContactTypeField;
            }
            set {
                this.requestContactTypeField = value;
            }
        }
        
        /// <remarks/>
        public string TransactionID {
            get {
                return this.transactionIDField;
            }
            set {
                this.transactionIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class UpgradeInfo {
        
        private string dealerField;
        
        private HandsetOption handsetOptionField;
        
        private string msisdnField;
        
        private Offer offerField;
        
        private string externalTransactionIDField;
        
        /// <remarks/>
        public string Dealer {
            get {
                return this.dealerField;
            }
            set {
                this.dealerField = value;
            }
        }
        
        /// <remarks/>
        public HandsetOption HandsetOption {
            get {
                return this.handsetOptionField;
            }
            set {
                this.handsetOptionField = value;
            }
        }
        
        /// <remarks/>
        public string Msisdn {
            get {
                return this.msisdnField;
            }
            set {
                this.msisdnField = value;
            }
        }
        
        /// <remarks/>
        public Offer Offer {
            get {
                return this.offerField;
            }
            set {
                this.offerField = value;
            }
        }
        
        /// <remarks/>
        public string ExternalTransactionID {
            get {
                return this.externalTransactionIDField;
            }
            set {
                this.externalTransactionIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class EUFees {
        
        private string activityModeField;
        
        private string applicationNumberField;
        
        private string cTNField;
        
        private decimal earlyUpgradeFeeField;
        
        private string serviceResponseField;
        
        private string transactionIDField;
        
        /// <remarks/>
        public string ActivityMode {
            get {
                return this.activityModeField;
            }
            set {
                this.activityModeField = value;
            }
        }
        
        /// <remarks/>
        public string ApplicationNumber {
            get {
                return this.applicationNumberField;
            }
            set {
                this.applicationNumberField = value;
            }
        }
        
        /// <remarks/>
        public string CTN {
            get {
                return this.cTNField;
            }
            set {
                this.cTNField = value;
            }
        }
        
        /// <remarks/>
        public decimal EarlyUpgradeFee {
            get {
                return this.earlyUpgradeFeeField;
            }
            set {
                this.earlyUpgradeFeeField = value;
            }
        }
        
        /// <remarks/>
        public string ServiceResponse {
            get {
                return this.serviceResponseField;
            }
            set {
                this.serviceResponseField = value;
            }
        }
        
        /// <remarks/>
        public string TransactionID {
            get {
                return this.transactionIDField;
            }
            set {
                this.transactionIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class TransactionInfo {
        
        private string transactionIDField;
        
        private NetworkConnectionStatus connectionStatusField;
        
        private string dealerField;
        
        private string dealerPersonCodeField;
        
        private string externalTransactionIDField;
        
        /// <remarks/>
        public string TransactionID {
            get {
                return this.transactionIDField;
            }
            set {
                this.transactionIDField = value;
            }
        }
        
        /// <remarks/>
        public NetworkConnectionStatus ConnectionStatus {
            get {
                return this.connectionStatusField;
            }
            set {
                this.connectionStatusField = value;
            }
        }
        
        /// <remarks/>
        public string Dealer {
            get {
                return this.dealerField;
            }
            set {
                this.dealerField = value;
            }
        }
        
        /// <remarks/>
        public string DealerPersonCode {
            get {
                return this.dealerPersonCodeField;
            }
            set {
                this.dealerPersonCodeField = value;
            }
        }
        
        /// <remarks/>
        public string ExternalTransactionID {
            get {
                return this.externalTransactionIDField;
            }
            set {
                this.externalTransactionIDField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class Status {
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class BusinessObjectOutOfAvailableSOCs {
        
        private AvailableSOCs[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public AvailableSOCs[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class BusinessObjectOutOfContractInfo {
        
        private ContractInfo[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        private int errorCodeField;
        
        private string statusField;
        
        /// <remarks/>
        public ContractInfo[] BusinessObjectList {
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
        
        /// <remarks/>
        public int ErrorCode {
            get {
                return this.errorCodeField;
            }
            set {
                this.errorCodeField = value;
            }
        }
        
        /// <remarks/>
        public string Status {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class BusinessObjectOutOfPricePlan {
        
        private PricePlan[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        private string statusField;
        
        /// <remarks/>
        public PricePlan[] BusinessObjectList {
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
        
        /// <remarks/>
        public string Status {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class BusinessObjectOutOfServiceOption {
        
        private ServiceOption[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        private string statusField;
        
        /// <remarks/>
        public ServiceOption[] BusinessObjectList {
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
        
        /// <remarks/>
        public string Status {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class BusinessObjectOutOfSharerInfo {
        
        private SharerInfo[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public SharerInfo[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class BusinessObjectOutOfStatus {
        
        private Status[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        private int errorCodeField;
        
        private string statusField;
        
        /// <remarks/>
        public Status[] BusinessObjectList {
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
        
        /// <remarks/>
        public int ErrorCode {
            get {
                return this.errorCodeField;
            }
            set {
                this.errorCodeField = value;
            }
        }
        
        /// <remarks/>
        public string Status {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class BusinessObjectOutOfUpgradeInfo {
        
        private UpgradeInfo[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        private int errorCodeField;
        
        private string statusField;
        
        /// <remarks/>
        public UpgradeInfo[] BusinessObjectList {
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
        
        /// <remarks/>
        public int ErrorCode {
            get {
                return this.errorCodeField;
            }
            set {
                this.errorCodeField = value;
            }
        }
        
        /// <remarks/>
        public string Status {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class BusinessObjectOutOfEUFees {
        
        private EUFees[] businessObjectListField;
        
        private bool isErrorField;
        
        private string errorMessageField;
        
        /// <remarks/>
        public EUFees[] BusinessObjectList {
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public enum ConnectionType {
        
        /// <remarks/>
        MIGRATE,
        
        /// <remarks/>
        NEW_,
        
        /// <remarks/>
        New,
        
        /// <remarks/>
        PREPAY,
        
        /// <remarks/>
        UPGRADE,
        
        /// <remarks/>
        CONNECTION,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public enum ContactType {
        
        /// <remarks/>
        Lead,
        
        /// <remarks/>
        None,
        
        /// <remarks/>
        Sharer,
        
        /// <remarks/>
        Standard,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public enum EquipmentStatus {
        
        /// <remarks/>
        SetOK,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public enum ErrorNumber {
        
        /// <remarks/>
        APaymentProofNotValid,
        
        /// <remarks/>
        APaymentProofValid,
        
        /// <remarks/>
        CreditCheckFailed,
        
        /// <remarks/>
        NoError,
        
        /// <remarks/>
        NoMatch,
        
        /// <remarks/>
        RoamingStatusRequired,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public enum Gender {
        
        /// <remarks/>
        Female,
        
        /// <remarks/>
        Male,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public enum HandsetOption {
        
        /// <remarks/>
        Byop,
        
        /// <remarks/>
        Contract_Handsets_NEW,
        
        /// <remarks/>
        DONTREQUIRE,
        
        /// <remarks/>
        NEW_SIM_ONLY,
        
        /// <remarks/>
        OrangeHandset,
        
        /// <remarks/>
        REQUIRE,
        
        /// <remarks/>
        SIMONLY,
        
        /// <remarks/>
        WITHHANDSET,
        
        /// <remarks/>
        OutrightPurchase,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public enum OCSaleErrorType {
        
        /// <remarks/>
        APPLICANT_AÙTHENTICATION_FAILED,
        
        /// <remarks/>
        CONNECTION_FAILED,
        
        /// <remarks/>
        CREDIT_CHECK_FAILED,
        
        /// <remarks/>
        DATABASE_SERVER_ERROR,
        
        /// <remarks/>
        EXCEPTION_OCCURED,
        
        /// <remarks/>
        SUCCESS,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public enum PaymentMethod {
        
        /// <remarks/>
        Cash,
        
        /// <remarks/>
        DIRECTDEBIT,
        
        /// <remarks/>
        DebitCard,
        
        /// <remarks/>
        Invoice,
        
        /// <remarks/>
        PAYMENTCARD,
        
        /// <remarks/>
        PostPaid,
        
        /// <remarks/>
        ArreasBilledViaInvoice,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public enum TitleType {
        
        /// <remarks/>
        Dr,
        
        /// <remarks/>
        Lady,
        
        /// <remarks/>
        Miss,
        
        /// <remarks/>
        Mr,
        
        /// <remarks/>
        Mrs,
        
        /// <remarks/>
        Ms,
        
        /// <remarks/>
        NONE,
        
        /// <remarks/>
        NotSet,
        
        /// <remarks/>
        Prof,
        
        /// <remarks/>
        Rev,
        
        /// <remarks/>
        Sir,
        
        /// <remarks/>
        PROFESSOR,
        
        /// <remarks/>
        UNKNOWN,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public enum NetworkConnectionStatus {
        
        /// <remarks/>
        Accepted,
        
        /// <remarks/>
        AuthenticationCurrentAddressProofFailure,
        
        /// <remarks/>
        AuthenticationPreviousAddressProofFailure,
        
        /// <remarks/>
        Complete,
        
        /// <remarks/>
        Connected,
        
        /// <remarks/>
        CurrentAddressError,
        
        /// <remarks/>
        CurrentAddressMultiplesFound,
        
        /// <remarks/>
        DECLINED,
        
        /// <remarks/>
        InvalidDealer,
        
        /// <remarks/>
        MULTIPLE_ADDRESS_MATCHES,
        
        /// <remarks/>
        MULTIPLE_PREVIOUS_ADDRESS_MATCHES,
        
        /// <remarks/>
        Multiple,
        
        /// <remarks/>
        MultipleAddressIdentifiedCurrent,
        
        /// <remarks/>
        MultipleAddressIdentifiedPrevious,
        
        /// <remarks/>
        MultipleCurrentAddress,
        
        /// <remarks/>
        MultipleMatchCurrentAddress,
        
        /// <remarks/>
        MultipleMatchPreviousAddress,
        
        /// <remarks/>
        MultiplePrevious,
        
        /// <remarks/>
        MultiplePreviousAddress,
        
        /// <remarks/>
        NewAddressVet,
        
        /// <remarks/>
        OutOfContract,
        
        /// <remarks/>
        PASSED,
        
        /// <remarks/>
        Pending,
        
        /// <remarks/>
        PreviousAddressError,
        
        /// <remarks/>
        PreviousAddressMultiplesFound,
        
        /// <remarks/>
        PreviousAddressVet,
        
        /// <remarks/>
        REFERRED,
        
        /// <remarks/>
        ReferredWithDeposit,
        
        /// <remarks/>
        UnkownResult,
        
        /// <remarks/>
        UpdateRequired,
        
        /// <remarks/>
        VettingDecline,
        
        /// <remarks/>
        VettingReferred,
        
        /// <remarks/>
        VettingSuccess,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public enum CustomerType {
        
        /// <remarks/>
        NotSet=0,
        
        /// <remarks/>
        Consumer=1,
        
        /// <remarks/>
        Corporate=2,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public enum EmploymentStatusType {
        
        /// <remarks/>
        NotSet=0,
        
        /// <remarks/>
        Employed=1,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public enum ResidentialStatusType {
        
        /// <remarks/>
        NotSet=0,
        
        /// <remarks/>
        HomeOwner=1,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public enum TradingAsType {
        
        /// <remarks/>
        NotSet=0,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class StatusMessage {
        
        private string messageField;
        
        /// <remarks/>
        public string Message {
            get {
                return this.messageField;
            }
            set {
                this.messageField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tempuri.org/calritroservices/wsNetworkIntegration")]
    public partial class Contact {
        
        private Address[] addressesField;
        
        /// <remarks/>
        public Address[] Addresses {
            get {
                return this.addressesField;
            }
            set {
                this.addressesField = value;
            }
        }
    }
}
